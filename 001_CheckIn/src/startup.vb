' Loads the three shared tables from the database, saves them back, and handles admin login and
' logout through the shared login flags.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.Odbc

Module MainLib

    ''' <summary>
    ''' Each TableFill gives a fresh table. The primary keys set here are what Rows.Find on staffID,
    ''' cardID and log ID relies on, so lookups must wait until this has run.
    ''' </summary>
    Public Sub LoadEmployeesData(ByVal conn As Odbc.OdbcConnection)
        Dim sqlstr As String

        sqlstr = "select * from Employee"
        GlobalLib.TableFill(conn, sqlstr, employeeTable)
        employeeTable.PrimaryKey = New DataColumn() {employeeTable.Columns("staffID")}

        sqlstr = "select * from EmployeeCard"
        GlobalLib.TableFill(conn, sqlstr, cardTable)
        cardTable.PrimaryKey = New DataColumn() {cardTable.Columns("cardID")}

        sqlstr = "select * from EmployeeLog"
        GlobalLib.TableFill(conn, sqlstr, logTable)
        logTable.PrimaryKey = New DataColumn() {logTable.Columns("ID")}
    End Sub

    ''' <summary>
    ''' Unlike EmployeeLib.SaveEmployeesData, this also writes employeeTable.
    ''' </summary>
    Public Sub SaveEmployeesData(ByVal conn As Odbc.OdbcConnection)
        Dim sqlstr As String

        sqlstr = "select * from Employee"
        GlobalLib.dbfill(conn, sqlstr, employeeTable)

        sqlstr = "select * from EmployeeCard"
        GlobalLib.dbfill(conn, sqlstr, cardTable)

        sqlstr = "select * from EmployeeLog"
        GlobalLib.dbfill(conn, sqlstr, logTable)
    End Sub

End Module

Module LoginLib
    ''' <summary>
    ''' Shows the login dialog modally and reads WaiterID and role after it closes. Only role 0 logs
    ''' in, storing the ID in adminID; any other role returns False and leaves the login globals as
    ''' they were.
    ''' </summary>
    Public Function DoLogin() As Boolean
        Dim login As New frmlogin()
        login.ShowDialog()

        Dim WaiterID As Integer = -1
        Dim role As Integer = -1
        WaiterID = login.WaiterID
        role = login.role
        login.Dispose()
        If role = 0 Then
            'Give admin access
            isLogin = True
            adminRole = 0
            adminID = WaiterID
            Return True
        End If
        Return False
    End Function

    Private Function isSuperUserLoginOk() As Boolean
        If (adminRole = 0) And (adminID = 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Restores the -1 not-logged-in values.
    ''' </summary>
    Public Sub DoLogout()
        isLogin = False
        adminRole = -1
        adminID = -1
    End Sub
End Module
