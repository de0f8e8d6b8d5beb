Imports System.Windows.Forms
Imports System.IO

Partial Class frmMain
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bnDBOk As System.Windows.Forms.Button
    Friend WithEvents bnDBCancel As System.Windows.Forms.Button
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents txtuserid As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtserver As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtdatabase As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chooseDatabase As System.Windows.Forms.Button
    Friend WithEvents lblwait As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bnDBOk = New System.Windows.Forms.Button()
        Me.bnDBCancel = New System.Windows.Forms.Button()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.txtuserid = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtserver = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtdatabase = New System.Windows.Forms.TextBox()
        Me.chooseDatabase = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblwait = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(416, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please enter information of the database. "
        '
        'bnDBOk
        '
        Me.bnDBOk.Location = New System.Drawing.Point(128, 256)
        Me.bnDBOk.Name = "bnDBOk"
        Me.bnDBOk.TabIndex = 7
        Me.bnDBOk.Text = "OK"
        '
        'bnDBCancel
        '
        Me.bnDBCancel.Location = New System.Drawing.Point(304, 256)
        Me.bnDBCancel.Name = "bnDBCancel"
        Me.bnDBCancel.TabIndex = 8
        Me.bnDBCancel.Text = "Exit"
        '
        'lblDatabase
        '
        Me.lblDatabase.Location = New System.Drawing.Point(40, 160)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(96, 16)
        Me.lblDatabase.TabIndex = 31
        Me.lblDatabase.Text = "Databases Name"
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(296, 120)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(116, 20)
        Me.txtpassword.TabIndex = 4
        Me.txtpassword.Text = ""
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(224, 128)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(56, 16)
        Me.label3.TabIndex = 29
        Me.label3.Text = "Password:"
        '
        'txtuserid
        '
        Me.txtuserid.Location = New System.Drawing.Point(88, 120)
        Me.txtuserid.Name = "txtuserid"
        Me.txtuserid.Size = New System.Drawing.Size(120, 20)
        Me.txtuserid.TabIndex = 3
        Me.txtuserid.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "User Id:"
        '
        'txtserver
        '
        Me.txtserver.Location = New System.Drawing.Point(88, 88)
        Me.txtserver.Name = "txtserver"
        Me.txtserver.Size = New System.Drawing.Size(320, 20)
        Me.txtserver.TabIndex = 2
        Me.txtserver.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Server:"
        '
        'txtdatabase
        '
        Me.txtdatabase.Location = New System.Drawing.Point(144, 160)
        Me.txtdatabase.Name = "txtdatabase"
        Me.txtdatabase.Size = New System.Drawing.Size(264, 20)
        Me.txtdatabase.TabIndex = 5
        Me.txtdatabase.Text = ""
        '
        'chooseDatabase
        '
        Me.chooseDatabase.Location = New System.Drawing.Point(24, 16)
        Me.chooseDatabase.Name = "chooseDatabase"
        Me.chooseDatabase.Size = New System.Drawing.Size(208, 23)
        Me.chooseDatabase.TabIndex = 1
        Me.chooseDatabase.Text = "Please Choose Access Database file"
        '
        'OpenFileDialog1
        '
        '
        'lblwait
        '
        Me.lblwait.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwait.ForeColor = System.Drawing.Color.Blue
        Me.lblwait.Location = New System.Drawing.Point(32, 192)
        Me.lblwait.Name = "lblwait"
        Me.lblwait.Size = New System.Drawing.Size(360, 24)
        Me.lblwait.TabIndex = 35
        Me.lblwait.Text = "Please Wait, this will need much time "
        Me.lblwait.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(496, 326)
        Me.Controls.Add(Me.lblwait)
        Me.Controls.Add(Me.chooseDatabase)
        Me.Controls.Add(Me.txtdatabase)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.txtuserid)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtserver)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.bnDBCancel)
        Me.Controls.Add(Me.bnDBOk)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Password"
        Me.ResumeLayout(False)

    End Sub

End Class
