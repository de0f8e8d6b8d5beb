<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAdmin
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRegisterNew As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbRegisterNew As System.Windows.Forms.GroupBox
    Friend WithEvents txbCardID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gbEditEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNewEmployee As System.Windows.Forms.Button
    Friend WithEvents btnDoRegister As System.Windows.Forms.Button
    Friend WithEvents btnViewReport As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents tbEditCardID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbMessage As System.Windows.Forms.Label
    Friend WithEvents cbEmployees As System.Windows.Forms.ComboBox
    Friend WithEvents tbWage As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txbWage As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbAllEmployeeList As System.Windows.Forms.ComboBox
    Friend WithEvents cbAllEditEmployeeList As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbEmployees = New System.Windows.Forms.ComboBox
        Me.btnRegisterNew = New System.Windows.Forms.Button
        Me.gbRegisterNew = New System.Windows.Forms.GroupBox
        Me.cbAllEmployeeList = New System.Windows.Forms.ComboBox
        Me.txbWage = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnDoRegister = New System.Windows.Forms.Button
        Me.txbCardID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbEditEmployee = New System.Windows.Forms.GroupBox
        Me.cbAllEditEmployeeList = New System.Windows.Forms.ComboBox
        Me.tbWage = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.tbEditCardID = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnViewReport = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnNewEmployee = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.lbMessage = New System.Windows.Forms.Label
        Me.gbRegisterNew.SuspendLayout()
        Me.gbEditEmployee.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Employee:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbEmployees
        '
        Me.cbEmployees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmployees.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEmployees.Location = New System.Drawing.Point(128, 56)
        Me.cbEmployees.Name = "cbEmployees"
        Me.cbEmployees.Size = New System.Drawing.Size(216, 28)
        Me.cbEmployees.TabIndex = 0
        '
        'btnRegisterNew
        '
        Me.btnRegisterNew.BackColor = System.Drawing.Color.BurlyWood
        Me.btnRegisterNew.Location = New System.Drawing.Point(80, 264)
        Me.btnRegisterNew.Name = "btnRegisterNew"
        Me.btnRegisterNew.Size = New System.Drawing.Size(128, 40)
        Me.btnRegisterNew.TabIndex = 10
        Me.btnRegisterNew.Text = "Register New"
        Me.btnRegisterNew.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'gbRegisterNew
        '
        Me.gbRegisterNew.Controls.Add(Me.cbAllEmployeeList)
        Me.gbRegisterNew.Controls.Add(Me.txbWage)
        Me.gbRegisterNew.Controls.Add(Me.Label7)
        Me.gbRegisterNew.Controls.Add(Me.btnDoRegister)
        Me.gbRegisterNew.Controls.Add(Me.txbCardID)
        Me.gbRegisterNew.Controls.Add(Me.Label2)
        Me.gbRegisterNew.Controls.Add(Me.Label3)
        Me.gbRegisterNew.Location = New System.Drawing.Point(32, 96)
        Me.gbRegisterNew.Name = "gbRegisterNew"
        Me.gbRegisterNew.Size = New System.Drawing.Size(488, 150)
        Me.gbRegisterNew.TabIndex = 3
        Me.gbRegisterNew.TabStop = False
        Me.gbRegisterNew.Text = "Register New Employee Card"
        '
        'cbAllEmployeeList
        '
        Me.cbAllEmployeeList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAllEmployeeList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAllEmployeeList.Location = New System.Drawing.Point(88, 64)
        Me.cbAllEmployeeList.Name = "cbAllEmployeeList"
        Me.cbAllEmployeeList.Size = New System.Drawing.Size(216, 28)
        Me.cbAllEmployeeList.TabIndex = 2
        '
        'txbWage
        '
        Me.txbWage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbWage.Location = New System.Drawing.Point(88, 104)
        Me.txbWage.Name = "txbWage"
        Me.txbWage.Size = New System.Drawing.Size(216, 26)
        Me.txbWage.TabIndex = 3
        Me.txbWage.Text = "0.0"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 23)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Hourly wage:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDoRegister
        '
        Me.btnDoRegister.BackColor = System.Drawing.Color.BurlyWood
        Me.btnDoRegister.Location = New System.Drawing.Point(344, 96)
        Me.btnDoRegister.Name = "btnDoRegister"
        Me.btnDoRegister.Size = New System.Drawing.Size(128, 40)
        Me.btnDoRegister.TabIndex = 4
        Me.btnDoRegister.Text = "Register"
        Me.btnDoRegister.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txbCardID
        '
        Me.txbCardID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbCardID.Location = New System.Drawing.Point(88, 24)
        Me.txbCardID.Name = "txbCardID"
        Me.txbCardID.Size = New System.Drawing.Size(216, 26)
        Me.txbCardID.TabIndex = 1
        Me.txbCardID.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Card ID:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Employee:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbEditEmployee
        '
        Me.gbEditEmployee.Controls.Add(Me.cbAllEditEmployeeList)
        Me.gbEditEmployee.Controls.Add(Me.tbWage)
        Me.gbEditEmployee.Controls.Add(Me.Label6)
        Me.gbEditEmployee.Controls.Add(Me.btnDelete)
        Me.gbEditEmployee.Controls.Add(Me.btnUpdate)
        Me.gbEditEmployee.Controls.Add(Me.tbEditCardID)
        Me.gbEditEmployee.Controls.Add(Me.Label4)
        Me.gbEditEmployee.Controls.Add(Me.Label5)
        Me.gbEditEmployee.Location = New System.Drawing.Point(56, 88)
        Me.gbEditEmployee.Name = "gbEditEmployee"
        Me.gbEditEmployee.Size = New System.Drawing.Size(488, 152)
        Me.gbEditEmployee.TabIndex = 4
        Me.gbEditEmployee.TabStop = False
        Me.gbEditEmployee.Text = "Edit Employee Card"
        Me.gbEditEmployee.Visible = False
        '
        'cbAllEditEmployeeList
        '
        Me.cbAllEditEmployeeList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAllEditEmployeeList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAllEditEmployeeList.Location = New System.Drawing.Point(88, 64)
        Me.cbAllEditEmployeeList.Name = "cbAllEditEmployeeList"
        Me.cbAllEditEmployeeList.Size = New System.Drawing.Size(216, 28)
        Me.cbAllEditEmployeeList.TabIndex = 6
        '
        'tbWage
        '
        Me.tbWage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbWage.Location = New System.Drawing.Point(88, 104)
        Me.tbWage.Name = "tbWage"
        Me.tbWage.Size = New System.Drawing.Size(216, 26)
        Me.tbWage.TabIndex = 7
        Me.tbWage.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 23)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Hourly wage:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.BurlyWood
        Me.btnDelete.Location = New System.Drawing.Point(328, 96)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(144, 40)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.BurlyWood
        Me.btnUpdate.Location = New System.Drawing.Point(328, 56)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(144, 40)
        Me.btnUpdate.TabIndex = 8
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'tbEditCardID
        '
        Me.tbEditCardID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbEditCardID.Location = New System.Drawing.Point(88, 24)
        Me.tbEditCardID.Name = "tbEditCardID"
        Me.tbEditCardID.Size = New System.Drawing.Size(216, 26)
        Me.tbEditCardID.TabIndex = 5
        Me.tbEditCardID.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(40, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Card ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Employee ID:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnViewReport
        '
        Me.btnViewReport.BackColor = System.Drawing.Color.BurlyWood
        Me.btnViewReport.Location = New System.Drawing.Point(208, 264)
        Me.btnViewReport.Name = "btnViewReport"
        Me.btnViewReport.Size = New System.Drawing.Size(128, 40)
        Me.btnViewReport.TabIndex = 11
        Me.btnViewReport.Text = "View Report"
        Me.btnViewReport.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.BurlyWood
        Me.btnClose.Location = New System.Drawing.Point(336, 264)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 40)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnNewEmployee
        '
        Me.btnNewEmployee.BackColor = System.Drawing.Color.BurlyWood
        Me.btnNewEmployee.Location = New System.Drawing.Point(440, 58)
        Me.btnNewEmployee.Name = "btnNewEmployee"
        Me.btnNewEmployee.Size = New System.Drawing.Size(104, 32)
        Me.btnNewEmployee.TabIndex = 13
        Me.btnNewEmployee.Text = "New Employee"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 23)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Status:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMessage
        '
        Me.lbMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMessage.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lbMessage.Location = New System.Drawing.Point(72, 16)
        Me.lbMessage.Name = "lbMessage"
        Me.lbMessage.Size = New System.Drawing.Size(408, 23)
        Me.lbMessage.TabIndex = 14
        Me.lbMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAdmin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 342)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbEditEmployee)
        Me.Controls.Add(Me.gbRegisterNew)
        Me.Controls.Add(Me.lbMessage)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnNewEmployee)
        Me.Controls.Add(Me.btnViewReport)
        Me.Controls.Add(Me.btnRegisterNew)
        Me.Controls.Add(Me.cbEmployees)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmAdmin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Employee Admin"
        Me.gbRegisterNew.ResumeLayout(False)
        Me.gbEditEmployee.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
