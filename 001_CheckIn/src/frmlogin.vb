' A keypad login dialog: its buttons append characters to the password box, and Enter looks the
' text up in the shared employee table. On a match, Enter stores the staff ID, role and password,
' then closes the dialog with OK, while Cancel resets the ID and password and hides the form.
' getloginrole shows a new instance modally, reads its password once it closes and runs the same
' lookup, returning the staff ID only for role 0. getlogin checks the current text without showing
' or closing the form.
Imports System.ComponentModel

Public Class frmlogin
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Building this shared instance runs New, which also assigns _frmlogin, and each later
    ''' construction, including the one in getloginrole, overwrites it with the newest form.
    ''' </summary>
    Public Shared _frmlogin As New frmlogin

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _frmlogin = Me

    End Sub

    Private _password As String = String.Empty
    ''' <summary>
    ''' -1 means no successful login; Enter sets it from staffID on a match and Cancel puts it back
    ''' to -1.
    ''' </summary>
    Private _WaiterID As Integer = -1
    Private _role As Integer = -1
    Public ReadOnly Property password() As String
        Get
            Return (_password)
        End Get
    End Property
    Public ReadOnly Property WaiterID() As Integer
        Get
            Return (_WaiterID)
        End Get
    End Property

    Public ReadOnly Property role() As Integer
        Get
            Return (_role)
        End Get
    End Property
    ''' <summary>
    ''' Each keypad button appends one fixed character to the end of the box; the letter buttons add
    ''' lowercase a to f.
    ''' </summary>
    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        txtpw.Text = txtpw.Text & "0"
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        txtpw.Text = txtpw.Text & "1"

    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        txtpw.Text = txtpw.Text & "2"
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        txtpw.Text = txtpw.Text & "3"

    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        txtpw.Text = txtpw.Text & "4"
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        txtpw.Text = txtpw.Text & "5"

    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        txtpw.Text = txtpw.Text & "6"
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        txtpw.Text = txtpw.Text & "7"

    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        txtpw.Text = txtpw.Text & "8"
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        txtpw.Text = txtpw.Text & "9"

    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        txtpw.Text = txtpw.Text & "a"
    End Sub

    Private Sub btnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB.Click
        txtpw.Text = txtpw.Text & "b"

    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        txtpw.Text = txtpw.Text & "c"
    End Sub

    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        txtpw.Text = txtpw.Text & "d"

    End Sub

    Private Sub btnE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnE.Click
        txtpw.Text = txtpw.Text & "e"
    End Sub

    Private Sub btnF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF.Click
        txtpw.Text = txtpw.Text & "f"

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtpw.Text = String.Empty
        txtpw.Focus()
    End Sub

    Private Sub bncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bncancel.Click
        ' Clearing _password makes the password property read empty, which getloginrole turns into
        ' a -1 result.
        txtpw.Clear()
        _WaiterID = -1
        _password = String.Empty
        Me.Hide()
    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim staff As DataRow()
        ' Empty text only shows a message and leaves the dialog open, so the caller stays blocked
        ' in ShowDialog.
        Select Case txtpw.Text
            Case String.Empty
                lblMessageForPassword.Text = "Password cannot be empty!"

            Case Else
                ' Doubling single quotes keeps the typed text inside the filter's string literal,
                ' e.g. a'b becomes Password='a''b'; if several rows match, only the first is used.
                staff = [Global].employeeTable.Select("Password='" & Replace(txtpw.Text, "'", "''") & "'")
                If staff.Length = 0 Then
                    lblMessageForPassword.Text = "Invalid Password!"
                    txtpw.Focus()
                    txtpw.SelectAll()
                Else
                    ' The column values are converted to Integer implicitly, so a non-numeric
                    ' staffID or role would throw here.
                    _WaiterID = staff(0)("staffID")
                    _role = staff(0)("role")
                    _password = txtpw.Text
                    ' Setting DialogResult ends ShowDialog, as Cancel does, but leaves the instance
                    ' alive, so callers can still read password, WaiterID and role.
                    Me.DialogResult = DialogResult.OK
                End If
        End Select
    End Sub

    Private Sub txtpw_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpw.KeyPress

        ' A typed % empties the box and is swallowed; a typed ? is just swallowed; every other key
        ' reaches the box as usual.
        If e.KeyChar = "%" Then
            txtpw.Clear()
            e.Handled = True
            Exit Sub
        End If
        If e.KeyChar = "?" Then
            e.Handled = True
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' Runs the same lookup on whatever is in the box without closing the form or setting the
    ''' stored fields. It returns -1 for empty text (with no message) or for no match, otherwise the
    ''' first match's staffID.
    ''' </summary>
    Public Function getlogin() As Integer
        Dim staff As DataRow()
        Dim password As String
        password = txtpw.Text
        If password = String.Empty Then
            Return (-1)
        Else
            staff = [Global].employeeTable.Select("Password='" & Replace(password, "'", "''") & "'")
            If staff.Length = 0 Then
                lblMessageForPassword.Text = "Invalid Password!"
                txtpw.Focus()
                txtpw.SelectAll()
                Return (-1)
            Else
                Dim loginID As Integer = staff(0)("staffID")
                Return (loginID)
            End If

        End If
    End Function

    ''' <summary>
    ''' ShowDialog blocks until Enter succeeds or the form is cancelled or closed. Afterwards the
    ''' table is queried a second time with the stored password, and the staff ID is returned only
    ''' when that row's role is 0; any other role, an empty password or no match gives -1.
    ''' </summary>
    Public Shared Function getloginrole() As Integer
        Dim staff As DataRow()
        Dim password As String
        Dim login As New CheckIn.frmlogin
        login.ShowDialog()

        password = login.password
        ' The password was copied into a local first, so disposing here does not affect the check
        ' below.
        login.Dispose()
        If password = String.Empty Then
            Return (-1)
        Else
            staff = [Global].employeeTable.Select("Password='" & Replace(password, "'", "''") & "'")
            If staff.Length = 0 Then
                MsgBox("Not valid login")
                Return (-1)
            Else
                Dim loginID As Integer = staff(0)("staffID")
                Dim role As Integer = staff(0)("role")
                If role = 0 Then
                    Return (loginID)
                Else
                    Return (-1)
                End If

            End If

        End If
    End Function

    ''' <summary>
    ''' Clearing on every close means a reshown form starts empty; the stored _password is not
    ''' touched, so callers can still read it.
    ''' </summary>
    Private Sub frmlogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        txtpw.Clear()
    End Sub

    Private Sub frmlogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
