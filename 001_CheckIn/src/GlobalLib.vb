' Opens ODBC connections to the Access database and wraps command execution, table loading and
' table saving with message-box error reporting. Each helper takes a connection already opened by
' InitDB. On an OdbcException it shows the message and the SQL text and returns a default instead
' of throwing, so callers see 0 or an empty table.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.Odbc

Module GlobalLib

    Private _defaultConnStr As String = "Driver={Microsoft Access Driver (*.mdb)};" & _
    "DBQ=" & GetProjectPath("Jalnoto.mdb") & ";" & _
    "UID=Admin;Pwd=YOUR_DB_PASSWORD"

    Public Function getDBURL() As String
        Return _defaultConnStr
    End Function

    ''' <summary>
    ''' Always assigns a new connection to conn, even when Open fails; the return value, not conn,
    ''' tells whether the connection is open.
    ''' </summary>
    Public Function InitDB(ByRef conn As IDbConnection) As Boolean

        Dim dbConnected As Boolean

        conn = New Odbc.OdbcConnection()
        conn.ConnectionString = getDBURL()

        Try
            conn.Open()
            dbConnected = True
        Catch ex As OdbcException
            dbConnected = False
        End Try
        Return dbConnected
    End Function

    ''' <summary>
    ''' Checks that both tables answer a select. The connection is closed on every path after it
    ''' opens, and False comes back without a dialog when it cannot open.
    ''' </summary>
    Public Function isDataBaseValid() As Boolean
        Dim conn As IDbConnection
        Dim resb As Boolean

        resb = InitDB(conn)
        If resb = False Then
            Return resb
        End If

        Dim cmd As String
        Dim sqlCmd As Odbc.OdbcCommand
        cmd = "select * From EmployeeCard"
        sqlCmd = New Odbc.OdbcCommand(cmd, conn)
        Try
            sqlCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("employeecard table does not exist. Please check database version.")
            conn.Close()
            Return False
        End Try

        cmd = "select * From EmployeeLog"
        sqlCmd = New Odbc.OdbcCommand(cmd, conn)
        Try
            sqlCmd.ExecuteNonQuery()
            UpdateDB(conn, cmd)
        Catch ex As Exception
            MessageBox.Show("employeelog table does not exist. Please check database version.")
            conn.Close()
            Return False
        End Try
        conn.Close()
        Return True
    End Function

    Public Function InitDB(ByRef conn As IDbConnection, ByVal connString As String) As Boolean

        Dim dbConnected As Boolean

        conn = New Odbc.OdbcConnection()
        If connString Is String.Empty Then
            connString = getDBURL()
        End If
        conn.ConnectionString = connString

        Try
            conn.Open()
            dbConnected = True
        Catch ex As OdbcException
            dbConnected = False
        End Try

        Return dbConnected
    End Function

    ''' <summary>
    ''' Returns the affected-row count, or 0 when the command raises an OdbcException, because the
    ''' function's return value is never assigned on that path.
    ''' </summary>
    Public Function UpdateDB(ByVal conn As IDbConnection, ByVal cmd As String) As Integer

        Dim dbconn As Odbc.OdbcConnection = DirectCast(conn, Odbc.OdbcConnection)
        Dim updates As New Odbc.OdbcCommand(cmd, dbconn)

        Try
            UpdateDB = updates.ExecuteNonQuery
        Catch ex As OdbcException
            MsgBox(ex.Message)
            MsgBox(cmd)
        End Try
    End Function

    Public Function UpdateDBScalar(ByVal conn As IDbConnection, ByVal cmd As String) As Integer

        Dim dbconn As Odbc.OdbcConnection = DirectCast(conn, Odbc.OdbcConnection)
        Dim updates As New Odbc.OdbcCommand(cmd, dbconn)

        Try
            ' CInt turns a missing result (Nothing) into 0, the same value the error path returns.
            UpdateDBScalar = CInt(updates.ExecuteScalar)
        Catch ex As OdbcException
            MsgBox(ex.Message)
            MsgBox(cmd)
        End Try
    End Function

    ''' <summary>
    ''' Replaces the caller's table reference with a new DataTable, so rows taken from the earlier
    ''' table do not belong to the one the variable now points at. On error the new table stays
    ''' empty.
    ''' </summary>
    Public Sub TableFill(ByVal conn As IDbConnection, ByVal cmd As String, ByRef mydatatable As DataTable)
        mydatatable = New DataTable

        Dim dbconn As Odbc.OdbcConnection = DirectCast(conn, Odbc.OdbcConnection)
        Dim da As New Odbc.OdbcDataAdapter
        Try
            da.SelectCommand = New Odbc.OdbcCommand(cmd, dbconn)
            da.Fill(mydatatable)
        Catch ex As OdbcException
            MsgBox(ex.Message)
            MsgBox(cmd)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the table's added, modified and deleted rows back to the source. The command builder
    ''' derives INSERT, UPDATE and DELETE from the select, which needs the primary key among its
    ''' columns. AcceptChanges runs only after Update succeeds, so on an OdbcException the changes
    ''' stay pending for the next save.
    ''' </summary>
    Public Sub dbfill(ByVal conn As IDbConnection, ByVal cmd As String, ByVal mydatatable As DataTable)

        Dim da As New Odbc.OdbcDataAdapter
        Dim dbconn As Odbc.OdbcConnection = DirectCast(conn, Odbc.OdbcConnection)
        Dim dbCommandbuilder As New Odbc.OdbcCommandBuilder(da)
        Try
            da.SelectCommand = New Odbc.OdbcCommand(cmd, dbconn)
            da.Update(mydatatable)
            mydatatable.AcceptChanges()
        Catch ex As OdbcException
            MsgBox(ex.Message)
            MsgBox(cmd)
        End Try

    End Sub

End Module
