' Wraps database access for an Access file reached through ODBC and for a MySQL server. Callers
' open a connection with InitDB or InitMysqlDB, which return it through a ByRef parameter and
' report success as a Boolean. They then pass that connection to the fill and update helpers for
' the same provider. Those helpers cast it to the concrete provider type, so mixing providers
' makes the cast throw. Provider errors are shown in message boxes, followed by the SQL text, and
' are not rethrown.
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient


Module GlobalLib
    ''' <summary>
    ''' Built once when the module initializes, pointing at MenuImporter.mdb in the startup
    ''' directory.
    ''' </summary>
    Public DefaultConnStr As String = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" + GetPath("MenuImporter.mdb") + ";UID=Admin;Pwd=YOUR_PASSWORD"

    ''' <summary>
    ''' Appends Filename to the startup directory, adding a backslash only when one is missing.
    ''' </summary>
    Public Function GetPath(ByVal Filename As String) As String
        Dim ApplicationDir As String
        ApplicationDir = System.IO.Path.GetFullPath(Application.StartupPath)

        '/ Fügt den "\"-Backslash ans Ende an, falls er fehlt
        If Not ApplicationDir.EndsWith("\") Then
            ApplicationDir = ApplicationDir + "\"
        End If

        Return ApplicationDir + Filename
    End Function


    ''' <summary>
    ''' The new connection is assigned before opening, so the caller gets it back even when Open
    ''' fails.
    ''' </summary>
    Public Function InitDB(ByRef conn As IDbConnection) As Boolean
        conn = New OdbcConnection

        conn.ConnectionString = DefaultConnStr
        Try
            conn.Open()
            Return True
        Catch e As OdbcException
            Return False
        End Try
    End Function


    Public Function InitDB(ByRef conn As IDbConnection, ByVal connString As String) As Boolean
        conn = New OdbcConnection

        ' An empty or Nothing string falls back to the Access default.
        If String.IsNullOrEmpty(connString) Then
            connString = DefaultConnStr
        End If
        conn.ConnectionString = connString

        Try
            conn.Open()
            Return True
        Catch e As OdbcException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a non-query and returns the affected row count; after an ODBC error it falls through
    ''' and returns 0, the Integer default.
    ''' </summary>
    Public Function UpdateDB(ByVal conn As IDbConnection, ByVal cmd As String) As Integer
        ' Z.B. zum Löschen
        Dim myConn As OdbcConnection = CType(conn, OdbcConnection)
        Dim myCmd As OdbcCommand = New OdbcCommand(cmd, myConn)

        Static called As Integer = 1
        called += 1

        Try
            Return myCmd.ExecuteNonQuery
        Catch e As OdbcException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try
    End Function
    ''' <summary>
    ''' Replaces the caller's table with a fresh one, which stays empty if the query fails.
    ''' </summary>
    Public Sub TableFill(ByVal conn As IDbConnection, ByVal cmd As String, ByRef mydatatable As DataTable)
        mydatatable = New DataTable

        Dim myConn As OdbcConnection = CType(conn, OdbcConnection)
        Dim myAdapter As OdbcDataAdapter = New OdbcDataAdapter

        Try
            myAdapter.SelectCommand = New OdbcCommand(cmd, myConn)
            myAdapter.Fill(mydatatable)

        Catch e As OdbcException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try
    End Sub

    ''' <summary>
    ''' Writes pending row changes back through commands derived from the SELECT text in cmd, then
    ''' marks rows unchanged; if Update throws, AcceptChanges is skipped and the changes stay
    ''' pending.
    ''' </summary>
    Public Sub dbfill(ByVal conn As IDbConnection, ByVal cmd As String, ByVal mydatatable As DataTable)
        Dim myAdapter As OdbcDataAdapter = New OdbcDataAdapter
        Dim myConn As OdbcConnection = CType(conn, OdbcConnection)

        Dim CmdBuilder As OdbcCommandBuilder

        CmdBuilder = New OdbcCommandBuilder(myAdapter)

        Try
            myAdapter.SelectCommand = New OdbcCommand(cmd, myConn)
            myAdapter.Update(mydatatable)
            mydatatable.AcceptChanges()
        Catch e As OdbcException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try

    End Sub
    Public Function UpdateMySqlDB(ByVal conn As IDbConnection, ByVal cmd As String) As Integer
        ' Z.B. zum Löschen
        Dim myConn As MySqlConnection = CType(conn, MySqlConnection)
        Dim myCmd As MySqlCommand = New MySqlCommand(cmd, myConn)

        Try
            Return myCmd.ExecuteNonQuery
        Catch e As MySqlException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try
    End Function
    ''' <summary>
    ''' Unlike the ODBC version, this one also shows the error message before returning False.
    ''' </summary>
    Public Function InitMysqlDB(ByRef conn As IDbConnection, ByVal connStr As String) As Boolean
        conn = New MySqlConnection

        conn.ConnectionString = connStr
        Try
            conn.Open()
            Return True
        Catch e As MySqlException
            MsgBox(e.Message)
            Return False
        End Try
    End Function
    Public Sub MySqlTableFill(ByVal conn As IDbConnection, ByVal cmd As String, ByRef mydatatable As DataTable)
        mydatatable = New DataTable

        Dim myConn As MySqlConnection = CType(conn, MySqlConnection)
        Dim myAdapter As MySqlDataAdapter = New MySqlDataAdapter

        Try
            myAdapter.SelectCommand = New MySqlCommand(cmd, myConn)
            myAdapter.Fill(mydatatable)

        Catch e As MySqlException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a quoted year-month-day hour:minute:second literal without zero padding, so 9:05:03
    ''' becomes 9:5:3.
    ''' </summary>
    Public Function GetDateStr(ByVal datetime As DateTime) As String
        Dim str As String

        str = "'" & datetime.Year.ToString & "-" & datetime.Month.ToString & "-" & datetime.Day.ToString & " " & datetime.Hour.ToString & ":" & datetime.Minute.ToString & ":" & datetime.Second.ToString & "'"

        Return str
    End Function
End Module
