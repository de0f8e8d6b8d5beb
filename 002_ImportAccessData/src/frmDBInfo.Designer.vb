<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbDBPass As System.Windows.Forms.TextBox
    Friend WithEvents bnDBOk As System.Windows.Forms.Button
    Friend WithEvents bnDBCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbDBPass = New System.Windows.Forms.TextBox
        Me.bnDBOk = New System.Windows.Forms.Button
        Me.bnDBCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(416, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please enter password for the database. Leave empty if password is not required."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(56, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Database Password:"
        '
        'tbDBPass
        '
        Me.tbDBPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDBPass.Location = New System.Drawing.Point(168, 56)
        Me.tbDBPass.Name = "tbDBPass"
        Me.tbDBPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbDBPass.Size = New System.Drawing.Size(208, 22)
        Me.tbDBPass.TabIndex = 2
        Me.tbDBPass.Text = ""
        '
        'bnDBOk
        '
        Me.bnDBOk.Location = New System.Drawing.Point(128, 104)
        Me.bnDBOk.Name = "bnDBOk"
        Me.bnDBOk.TabIndex = 3
        Me.bnDBOk.Text = "OK"
        '
        'bnDBCancel
        '
        Me.bnDBCancel.Location = New System.Drawing.Point(240, 104)
        Me.bnDBCancel.Name = "bnDBCancel"
        Me.bnDBCancel.TabIndex = 4
        Me.bnDBCancel.Text = "CANCEL"
        '
        'frmDBInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 142)
        Me.Controls.Add(Me.bnDBCancel)
        Me.Controls.Add(Me.bnDBOk)
        Me.Controls.Add(Me.tbDBPass)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmDBInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Password"
        Me.ResumeLayout(False)

    End Sub

End Class
