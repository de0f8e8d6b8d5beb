Public Class frmDBInfo

    ''' <summary>
    ''' Read after the form closes; Cancel leaves it exactly as passed in.
    ''' </summary>
    Public conString As String

    Public Sub New(ByVal cString As String)
        MyBase.New()
        Me.InitializeComponent()
        Me.conString = cString
    End Sub

    Private Sub bnDBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDBCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appended as is, so the incoming string must already end with a semicolon.
    ''' </summary>
    Private Sub bnDBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDBOk.Click
        ' CONSTRUCT FINAL CONNECTION STRING FROM USER ENTERED INFO.
        Me.conString &= "Pwd=" & Me.tbDBPass.Text & ";"
        Me.Close()
    End Sub

    Private Sub frmDBInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tbDBPass.Focus() ' GIVE ENTRY FOCUS TO PASSWORD TEXT BOX
    End Sub

End Class
