''' <summary>
''' A Jalnoto.mdb made from the shipped schema beside the tests, with card 1001 for staff 0. The
''' test host is the executable here, in another folder, so the program's connection string is
''' pointed at it, with the backslash that GetProjectPath writes.
''' </summary>
Public Module TestDatabase

    Public ReadOnly DbFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Jalnoto.mdb")

    Public Sub MakeJalnoto()
        Dim connStr As Reflection.FieldInfo = GetType(frmCheckIn).Assembly.GetType("CheckIn.GlobalLib").GetField("_defaultConnStr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        connStr.SetValue(Nothing, getDBURL().Replace(GetProjectPath("Jalnoto.mdb"), AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\Jalnoto.mdb"))
        IO.File.Delete(DbFile)
        Process.Start("sh", "-c ""sqlite3 '" & DbFile & "' < '" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Jalnoto.sql") & "'""").WaitForExit()
        Execute("insert into EmployeeCard values ('1001', 0, NULL, 12.5, 0)")
    End Sub

    Public Sub Execute(ByVal sql As String)
        Dim conn As IDbConnection = Nothing
        InitDB(conn)
        UpdateDB(conn, sql)
        conn.Close()
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Dim conn As IDbConnection = Nothing
        Dim table As DataTable = Nothing
        InitDB(conn)
        TableFill(conn, sql, table)
        conn.Close()
        Return table
    End Function

    ''' <summary>
    ''' Loads the tables as the kiosk does at start.
    ''' </summary>
    Public Sub LoadTables()
        Dim conn As IDbConnection = Nothing
        InitDB(conn)
        LoadEmployeesData(CType(conn, Odbc.OdbcConnection))
        conn.Close()
    End Sub
End Module
