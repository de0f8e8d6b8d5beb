' Writes new visit rows to EmployeeLog and filters the in-memory logTable by the shared
' dtStartDate to dtEndDate range.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Math

Module EmployeeCardLib

    Public Function InsertNewLog(ByVal conn As IDbConnection, ByVal cardID As String, ByVal inTime As Date) As Integer
        Dim myid As Integer = -1
        Dim cmd As String
        Dim safeCardID As String = Replace(cardID, "'", "''")
        cmd = "insert into EmployeeLog (cardID,intime) values ('" & safeCardID & "'," & DateLiteral(inTime) & ")"
        GlobalLib.UpdateDB(conn, cmd)

        ' The new ID is found by card and in-time. Both statements format inTime through
        ' DateLiteral, so the stored time and the queried time match to the second. If several
        ' rows match, ExecuteScalar returns the first row's ID.
        cmd = "select ID from EmployeeLog where cardID= '" & safeCardID & "' and inTime = " & DateLiteral(inTime)
        myid = GlobalLib.UpdateDBScalar(conn, cmd)
        Return myid
    End Function

    ''' <summary>
    ''' Returns one card's log rows whose intime falls inside the shared date range, with both ends
    ''' inclusive.
    ''' </summary>
    Public Function LoadLogsByCardId(ByVal cardID As String) As DataRow()
        Return logTable.Select("cardID='" & cardID & "' AND intime >= " & DateLiteral(dtStartDate) & " AND intime <= " & DateLiteral(dtEndDate))
    End Function

    Public Function LoadAllLogs() As DataRow()
        Return logTable.Select("intime >= " & DateLiteral(dtStartDate) & " AND intime <= " & DateLiteral(dtEndDate))
    End Function

    ''' <summary>
    ''' A date between # marks, month first whatever the locale, as Access and DataTable.Select
    ''' read it.
    ''' </summary>
    Private Function DateLiteral(ByVal d As Date) As String
        Return "#" & d.ToString("M/d/yyyy H:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

End Module
