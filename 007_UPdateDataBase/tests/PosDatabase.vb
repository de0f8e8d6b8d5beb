''' <summary>
''' A database made anew from the shipped pre-upgrade POS schema on the local server, reached as
''' the administrator; more SQL runs after the schema.
''' </summary>
Public Class PosDatabase

    Public ReadOnly ConnStr As String

    Public Sub New(ByVal name As String, ByVal more As String)
        ConnStr = "server=127.0.0.1;user id=root;password=PASSWORD_PLACEHOLDER;Allow Zero Datetime=true;database=" & name
        Using conn As New MySqlConnection(ConnStr.Replace("database=" & name, "database=mysql"))
            conn.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS " & name & "; CREATE DATABASE " & name & "; USE " & name & "; " &
                                  IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pos.sql")) & more, conn).ExecuteNonQuery()
        End Using
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using conn As New MySqlConnection(ConnStr)
            conn.Open()
            table.Load(New MySqlCommand(sql, conn).ExecuteReader())
        End Using
        Return table
    End Function

    Public Sub Execute(ByVal sql As String)
        Using conn As New MySqlConnection(ConnStr)
            conn.Open()
            Call New MySqlCommand(sql, conn).ExecuteNonQuery()
        End Using
    End Sub
End Class
