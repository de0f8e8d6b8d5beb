' Shared database helpers for two back ends: ODBC (by default an Access file in the startup
' folder) and MySQL. The InitDB and InitMysqlDB functions create and open a connection, store it
' in a ByRef IDbConnection and return a Boolean. Callers then pass that open connection to the
' execute, fill and update helpers, which cast it back to the provider type. An ODBC helper given
' a MySQL connection, or the reverse, fails on that cast. The command and fill helpers show
' provider errors in message boxes instead of rethrowing them.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient

Module GlobalLib

    ''' <summary>
    ''' Joins the startup folder and a file name, adding a backslash only when the folder lacks one.
    ''' </summary>
    Public Function GetPath(ByVal Filename As String) As String
        GetPath = Path.GetFullPath(Application.StartupPath)
        If (Not GetPath.EndsWith("\")) Then GetPath += "\"
        GetPath += Filename
    End Function

    ''' <summary>
    ''' Evaluated when the module initializes, so the database path is fixed to the startup folder.
    ''' </summary>
    Public DefaultConnStr As String = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" + GetPath("MenuImporter.mdb") + ";UID=Admin;Pwd=<password>"

    ''' <summary>
    ''' Only an OdbcException is turned into False; other exceptions reach the caller.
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
        ' Both Nothing and an empty string fall back to the default Access connection.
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
    ''' Returns the affected-row count; after an OdbcException it shows the message and SQL, then
    ''' returns 0.
    ''' </summary>
    Public Function UpdateDB(ByVal conn As IDbConnection, ByVal cmd As String) As Integer

        Dim myodcconn As OdbcConnection = DirectCast(conn, OdbcConnection)
        Dim mycmd As New OdbcCommand(cmd, myodcconn)
        Static x As Integer = 1
        x += 1
        Try
            Return mycmd.ExecuteNonQuery
        Catch e As OdbcException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try

    End Function


    ''' <summary>
    ''' Always gives the caller a new table; if the query fails, the caller gets an empty or partly
    ''' filled table.
    ''' </summary>
    Public Sub TableFill(ByVal conn As IDbConnection, ByVal cmd As String, ByRef mydatatable As DataTable)

        mydatatable = New DataTable
        Dim myodcconn As OdbcConnection = DirectCast(conn, OdbcConnection)
        Dim mydataadapter As New OdbcDataAdapter
        Try
            mydataadapter.SelectCommand = New OdbcCommand(cmd, myodcconn)
            mydataadapter.Fill(mydatatable)
        Catch e As OdbcException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try

    End Sub

    ''' <summary>
    ''' The command builder derives insert, update and delete commands from the select text, so that
    ''' text must name a single table with a key.
    ''' </summary>
    Public Sub dbfill(ByVal conn As IDbConnection, ByVal cmd As String, ByVal mydatatable As DataTable)

        Dim mydataadapter As New OdbcDataAdapter
        Dim myodcconn As OdbcConnection = DirectCast(conn, OdbcConnection)
        Dim cmdBuilder As New OdbcCommandBuilder(mydataadapter)
        Try
            mydataadapter.SelectCommand = New OdbcCommand(cmd, myodcconn)
            mydataadapter.Update(mydatatable)
            ' Marks the rows as unchanged so a later call does not send the same changes again; it
            ' is skipped on failure, so those rows stay pending.
            mydatatable.AcceptChanges()
        Catch e As OdbcException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try

    End Sub

    Public Function UpdateMySqlDB(ByVal conn As IDbConnection, ByVal cmd As String) As Integer

        Dim mysqlconn As MySqlConnection = DirectCast(conn, MySqlConnection)
        Dim mycmd As New MySqlCommand(cmd, mysqlconn)

        Try
            Return mycmd.ExecuteNonQuery
        Catch e As MySqlException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try

    End Function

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
        Dim mysqlconn As MySqlConnection = DirectCast(conn, MySqlConnection)
        Dim mydataadapter As New MySqlDataAdapter
        Try
            mydataadapter.SelectCommand = New MySqlCommand(cmd, mysqlconn)
            mydataadapter.Fill(mydatatable)
        Catch e As MySqlException
            MsgBox(e.Message)
            MsgBox(cmd)
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the first column of each result row, as text, into a one-column "Name" table.
    ''' </summary>
    Public Sub GetStructionInfo(ByVal conn As IDbConnection, ByVal cmd As String, ByRef mydatatable As DataTable)

        mydatatable = New DataTable
        Dim mysqlconn As MySqlConnection = DirectCast(conn, MySqlConnection)
        Dim col As New DataColumn("Name", GetType(String))
        mydatatable.Columns.Add(col)

        Dim mycmd As New MySqlCommand(cmd, mysqlconn)
        Dim myreader As MySqlDataReader = Nothing

        Try
            myreader = mycmd.ExecuteReader

            While myreader.Read
                Dim dr As DataRow = mydatatable.NewRow
                dr.Item("Name") = myreader.GetString(0)
                mydatatable.Rows.Add(dr)
            End While

        Catch e As MySqlException
            MessageBox.Show("Failed to get struction information: " + e.Message)
        Finally
            ' Closes the reader whether or not reading failed, which frees the connection for its
            ' next command.
            If Not myreader Is Nothing Then myreader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Parts are not zero-padded, so month 3 and day 7 become "-3-7". Quotes make the result a
    ''' ready SQL literal.
    ''' </summary>
    Public Function GetDateStr(ByVal datetime As Date) As String
        GetDateStr = "'" + datetime.Year.ToString + "-" + datetime.Month.ToString + "-" + datetime.Day.ToString + " " + datetime.Hour.ToString + ":" + datetime.Minute.ToString + ":" + datetime.Second.ToString + "'"
    End Function

End Module
