Partial Class frmAdminNewEmp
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

    Protected WithEvents gb1 As System.Windows.Forms.GroupBox
    Protected WithEvents rdrole0 As System.Windows.Forms.RadioButton
    Protected WithEvents rdrole1 As System.Windows.Forms.RadioButton
    Protected WithEvents rdrole2 As System.Windows.Forms.RadioButton
    Protected WithEvents txPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbname As System.Windows.Forms.Label
    Protected WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Protected WithEvents rdmale As System.Windows.Forms.RadioButton
    Protected WithEvents rdfemale As System.Windows.Forms.RadioButton
    Friend WithEvents lbpass As System.Windows.Forms.Label
    Protected WithEvents txPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnDoRegister As System.Windows.Forms.Button
    Protected WithEvents txFname As System.Windows.Forms.TextBox
    Protected WithEvents txLname As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gb1 = New System.Windows.Forms.GroupBox
        Me.rdrole0 = New System.Windows.Forms.RadioButton
        Me.rdrole1 = New System.Windows.Forms.RadioButton
        Me.rdrole2 = New System.Windows.Forms.RadioButton
        Me.txPhone = New System.Windows.Forms.TextBox
        Me.txLname = New System.Windows.Forms.TextBox
        Me.txFname = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbname = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdmale = New System.Windows.Forms.RadioButton
        Me.rdfemale = New System.Windows.Forms.RadioButton
        Me.lbpass = New System.Windows.Forms.Label
        Me.txPassword = New System.Windows.Forms.TextBox
        Me.btnDoRegister = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gb1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.rdrole0)
        Me.gb1.Controls.Add(Me.rdrole1)
        Me.gb1.Controls.Add(Me.rdrole2)
        Me.gb1.Location = New System.Drawing.Point(56, 216)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(280, 56)
        Me.gb1.TabIndex = 34
        Me.gb1.TabStop = False
        Me.gb1.Text = "Role"
        '
        'rdrole0
        '
        Me.rdrole0.Enabled = False
        Me.rdrole0.Location = New System.Drawing.Point(192, 16)
        Me.rdrole0.Name = "rdrole0"
        Me.rdrole0.Size = New System.Drawing.Size(72, 32)
        Me.rdrole0.TabIndex = 26
        Me.rdrole0.Text = "Manager"
        '
        'rdrole1
        '
        Me.rdrole1.Checked = True
        Me.rdrole1.Location = New System.Drawing.Point(16, 16)
        Me.rdrole1.Name = "rdrole1"
        Me.rdrole1.Size = New System.Drawing.Size(56, 32)
        Me.rdrole1.TabIndex = 24
        Me.rdrole1.TabStop = True
        Me.rdrole1.Text = "Waiter"
        '
        'rdrole2
        '
        Me.rdrole2.Location = New System.Drawing.Point(104, 16)
        Me.rdrole2.Name = "rdrole2"
        Me.rdrole2.Size = New System.Drawing.Size(64, 32)
        Me.rdrole2.TabIndex = 25
        Me.rdrole2.Text = "Delivery"
        '
        'txPhone
        '
        Me.txPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPhone.Location = New System.Drawing.Point(152, 112)
        Me.txPhone.Name = "txPhone"
        Me.txPhone.Size = New System.Drawing.Size(184, 26)
        Me.txPhone.TabIndex = 30
        Me.txPhone.Text = ""
        '
        'txLname
        '
        Me.txLname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txLname.Location = New System.Drawing.Point(152, 72)
        Me.txLname.Name = "txLname"
        Me.txLname.Size = New System.Drawing.Size(184, 26)
        Me.txLname.TabIndex = 29
        Me.txLname.Text = ""
        '
        'txFname
        '
        Me.txFname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFname.Location = New System.Drawing.Point(152, 32)
        Me.txFname.Name = "txFname"
        Me.txFname.Size = New System.Drawing.Size(184, 26)
        Me.txFname.TabIndex = 28
        Me.txFname.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Phone #"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Last Name"
        '
        'lbname
        '
        Me.lbname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbname.Location = New System.Drawing.Point(56, 32)
        Me.lbname.Name = "lbname"
        Me.lbname.Size = New System.Drawing.Size(80, 24)
        Me.lbname.TabIndex = 31
        Me.lbname.Text = "First Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdmale)
        Me.GroupBox1.Controls.Add(Me.rdfemale)
        Me.GroupBox1.Location = New System.Drawing.Point(56, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 56)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Gender"
        '
        'rdmale
        '
        Me.rdmale.Checked = True
        Me.rdmale.Location = New System.Drawing.Point(16, 16)
        Me.rdmale.Name = "rdmale"
        Me.rdmale.Size = New System.Drawing.Size(112, 32)
        Me.rdmale.TabIndex = 24
        Me.rdmale.TabStop = True
        Me.rdmale.Text = "Male"
        '
        'rdfemale
        '
        Me.rdfemale.Location = New System.Drawing.Point(152, 16)
        Me.rdfemale.Name = "rdfemale"
        Me.rdfemale.Size = New System.Drawing.Size(112, 32)
        Me.rdfemale.TabIndex = 25
        Me.rdfemale.Text = "Female"
        '
        'lbpass
        '
        Me.lbpass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbpass.Location = New System.Drawing.Point(56, 288)
        Me.lbpass.Name = "lbpass"
        Me.lbpass.Size = New System.Drawing.Size(80, 24)
        Me.lbpass.TabIndex = 37
        Me.lbpass.Text = "Password"
        '
        'txPassword
        '
        Me.txPassword.Enabled = False
        Me.txPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txPassword.Location = New System.Drawing.Point(152, 288)
        Me.txPassword.Name = "txPassword"
        Me.txPassword.Size = New System.Drawing.Size(184, 26)
        Me.txPassword.TabIndex = 36
        Me.txPassword.Text = ""
        '
        'btnDoRegister
        '
        Me.btnDoRegister.BackColor = System.Drawing.Color.BurlyWood
        Me.btnDoRegister.Location = New System.Drawing.Point(56, 344)
        Me.btnDoRegister.Name = "btnDoRegister"
        Me.btnDoRegister.Size = New System.Drawing.Size(128, 40)
        Me.btnDoRegister.TabIndex = 38
        Me.btnDoRegister.Text = "Register"
        Me.btnDoRegister.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.BurlyWood
        Me.btnCancel.Location = New System.Drawing.Point(208, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 40)
        Me.btnCancel.TabIndex = 39
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'frmAdminNewEmp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 406)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDoRegister)
        Me.Controls.Add(Me.lbpass)
        Me.Controls.Add(Me.txPassword)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.txPhone)
        Me.Controls.Add(Me.txLname)
        Me.Controls.Add(Me.txFname)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbname)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmAdminNewEmp"
        Me.Text = "frmAdminNewEmp"
        Me.gb1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
