' Builds Employee lists from employeeTable and manages card rows in the shared tables.
' LoadEmployeeList appends matching rows, optionally only those with a card in cardTable, and
' LoadRegisteredEmployees clears a list and picks the filter from the login globals. DeleteCard
' and UpdateCard finish by calling this module's SaveEmployeesData, which pushes cardTable and
' logTable but not employeeTable.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.Odbc

Module EmployeeLib

    ''' <summary>
    ''' Appends to empList without clearing it. An empty filter takes every employeeTable row;
    ''' otherwise the filter is a DataTable.Select expression. With filterRegister set, rows whose
    ''' staffID has no card are skipped.
    ''' </summary>
    Public Sub LoadEmployeeList(ByVal filter As String, ByVal filterRegister As Boolean, ByRef empList As EmployeeCollection)
        Dim emp As Employee
        Dim foundRow As DataRow
        If filter.Equals(String.Empty) = True Or filter.Length = 0 Then
            For Each foundRow In employeeTable.Rows
                If filterRegister Then
                    If isRegistered(foundRow("staffID")) = True Then
                        'Add Employee obj into EmpCollection
                        emp = New Employee
                        emp.ProcessEmployee(foundRow)
                        empList.Add(emp)
                    End If
                Else
                    'Add Employee obj into EmpCollection
                    emp = New Employee
                    emp.ProcessEmployee(foundRow)
                    empList.Add(emp)
                End If
            Next
        Else
            Dim founds() As DataRow = employeeTable.Select(filter)
            For Each foundRow In founds
                If filterRegister Then
                    If isRegistered(foundRow("staffID")) = True Then
                        'Add Employee obj into EmpCollection
                        emp = New Employee
                        emp.ProcessEmployee(foundRow)
                        empList.Add(emp)
                    End If
                Else
                    'Add Employee obj into EmpCollection
                    emp = New Employee
                    emp.ProcessEmployee(foundRow)
                    empList.Add(emp)
                End If
            Next
        End If
    End Sub

    Public Sub LoadRegisteredEmployees(ByRef selList As EmployeeCollection)
        selList.Clear()
        ' An admin with a nonzero ID sees only registered employees whose role is not 0. Anyone
        ' else, including admin ID 0, sees every registered employee.
        If (isLogin = True) And (adminRole = 0) And (adminID <> 0) Then 'Logged in as admin
            Dim filter As String = "role<>0"
            LoadEmployeeList(filter, True, selList)
        Else
            LoadEmployeeList("", True, selList)
        End If
    End Sub

    Public Sub SaveEmployeesData(ByVal conn As Odbc.OdbcConnection)
        Dim sqlstr As String
        sqlstr = "select * from EmployeeCard"
        GlobalLib.dbfill(conn, sqlstr, cardTable)
        sqlstr = "select * from EmployeeLog"
        GlobalLib.dbfill(conn, sqlstr, logTable)
    End Sub

    Public Sub DeleteCard(ByVal conn As Odbc.OdbcConnection, ByRef dr As DataRow)

        Try
            'Delete the card's logs
            Dim logRows() As DataRow = logTable.Select("cardID='" & dr("cardID") & "'")
            Dim row As DataRow
            For Each row In logRows
                'Delete these rows
                row.Delete()
            Next
            'Delete employee card info
            dr.Delete()
            ' AcceptChanges commits employeeTable's pending edits in memory only; the save below
            ' writes cardTable and logTable.
            employeeTable.AcceptChanges()
            SaveEmployeesData(conn)
        Catch ex As Exception
            MessageBox.Show("Delete failed.")
        End Try

    End Sub

    Public Sub UpdateCard(ByVal conn As Odbc.OdbcConnection, ByRef dr As DataRow)

        Try
            'Update employee card info
            employeeTable.AcceptChanges()
            SaveEmployeesData(conn)
        Catch ex As Exception
            MessageBox.Show("Update failed.")
        End Try
    End Sub

    ''' <summary>
    ''' True when at least one cardTable row has this staffID; id is pasted into a numeric filter
    ''' expression.
    ''' </summary>
    Public Function isRegistered(ByVal id As String) As Boolean
        Dim retb As Boolean = False
        Dim foundRows() As DataRow
        foundRows = cardTable.Select("staffID = " & id)
        If Not foundRows Is Nothing And Not foundRows.Length = 0 Then
            retb = True
        End If

        Return retb
    End Function

    ''' <summary>
    ''' Returns the first matching card's ID, or an empty string when the staff member has no card.
    ''' </summary>
    Public Function GetCardByID(ByVal empID As Object) As String
        Dim retCardID As String = String.Empty
        Dim foundRows() As DataRow
        foundRows = cardTable.Select("staffID = " & empID)
        If Not foundRows Is Nothing And Not foundRows.Length = 0 Then
            retCardID = foundRows(0)("cardID")
        End If

        Return retCardID
    End Function

End Module
