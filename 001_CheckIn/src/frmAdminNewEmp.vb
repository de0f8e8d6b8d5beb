Option Strict On
Public Class frmAdminNewEmp

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnDoRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDoRegister.Click
        DoRegister()
    End Sub
    Public Sub DoRegister()
        Dim db As IDbConnection
        Dim lname As String = txLname.Text
        Dim fname As String = txFname.Text
        Dim pwd As String = txPassword.Text
        ' Checked before InitDB, so a reused password returns without opening a connection. Single
        ' quotes are doubled so the filter value stays one string literal.
        If employeeTable.Select("password='" + pwd.Replace("'", "''") + "'").Length > 0 Then
            MsgBox("This password has been used. Please Try another")
            Return
        End If
        Dim phone As String = txPhone.Text

        ' Stays 0 if neither rdrole1 nor rdrole2 is checked; rdrole1 starts checked.
        Dim role As Integer

        If rdrole1.Checked Then
            role = 1
        ElseIf rdrole2.Checked Then
            role = 2
        End If

        Dim male As Boolean = rdmale.Checked
        InitDB(db)

        ' Quotes in names, password and phone are doubled; no password is stored as NULL, so any
        ' number of employees can be without one. CStr(male) writes True or False as Gender.
        Dim cmdText As String = _
        "insert into employee (lname,fname,password,phone,role,comments, Gender) values ('" & _
        lname.Replace("'", "''") & "','" & fname.Replace("'", "''") & "'," & If(pwd = "", "NULL", "'" & pwd.Replace("'", "''") & "'") & ",'" & phone.Replace("'", "''") & "'," & role & ",''," + CStr(male) + ")"

        Dim i As Integer = UpdateDBScalar(db, cmdText)
        db.Close()
    End Sub
End Class
