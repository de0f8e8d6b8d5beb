Partial Class frmCheckIn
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

#Region " Form Controls "

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEventLog As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lbMessageBox As System.Windows.Forms.ListBox
    Friend WithEvents TimerSwipe As System.Windows.Forms.Timer

    Friend WithEvents txbEntry As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClearLog As System.Windows.Forms.Button
    Friend WithEvents btnAdminLogin As System.Windows.Forms.Button
    Friend WithEvents lbMessageLog As System.Windows.Forms.Label
    Friend WithEvents btnMinimize As System.Windows.Forms.Button
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnAdminLogin = New System.Windows.Forms.Button
        Me.btnClearLog = New System.Windows.Forms.Button
        Me.btnEventLog = New System.Windows.Forms.Button
        Me.lbMessageBox = New System.Windows.Forms.ListBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.TimerSwipe = New System.Windows.Forms.Timer(Me.components)
        Me.txbEntry = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbMessageLog = New System.Windows.Forms.Label
        Me.btnMinimize = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnAdminLogin)
        Me.GroupBox1.Controls.Add(Me.btnClearLog)
        Me.GroupBox1.Controls.Add(Me.btnEventLog)
        Me.GroupBox1.Controls.Add(Me.lbMessageBox)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 264)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Message"
        '
        'btnAdminLogin
        '
        Me.btnAdminLogin.BackColor = System.Drawing.Color.BurlyWood
        Me.btnAdminLogin.Location = New System.Drawing.Point(360, 216)
        Me.btnAdminLogin.Name = "btnAdminLogin"
        Me.btnAdminLogin.Size = New System.Drawing.Size(168, 40)
        Me.btnAdminLogin.TabIndex = 5
        Me.btnAdminLogin.Text = "Admin Login"
        Me.btnAdminLogin.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnClearLog
        '
        Me.btnClearLog.BackColor = System.Drawing.Color.BurlyWood
        Me.btnClearLog.Location = New System.Drawing.Point(184, 216)
        Me.btnClearLog.Name = "btnClearLog"
        Me.btnClearLog.Size = New System.Drawing.Size(176, 40)
        Me.btnClearLog.TabIndex = 4
        Me.btnClearLog.Text = "Clear Logs"
        Me.btnClearLog.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'btnEventLog
        '
        Me.btnEventLog.BackColor = System.Drawing.Color.BurlyWood
        Me.btnEventLog.Location = New System.Drawing.Point(8, 216)
        Me.btnEventLog.Name = "btnEventLog"
        Me.btnEventLog.Size = New System.Drawing.Size(176, 40)
        Me.btnEventLog.TabIndex = 2
        Me.btnEventLog.Text = "Event Logs"
        Me.btnEventLog.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lbMessageBox
        '
        Me.lbMessageBox.Items.AddRange(New Object() {"To check in or check out, swipe your card now."})
        Me.lbMessageBox.Location = New System.Drawing.Point(8, 16)
        Me.lbMessageBox.Name = "lbMessageBox"
        Me.lbMessageBox.Size = New System.Drawing.Size(520, 186)
        Me.lbMessageBox.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.BurlyWood
        Me.btnClose.Location = New System.Drawing.Point(320, 328)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(200, 40)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Exit"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TimerSwipe
        '
        Me.TimerSwipe.Interval = 700
        '
        'txbEntry
        '
        Me.txbEntry.Location = New System.Drawing.Point(408, 0)
        Me.txbEntry.Name = "txbEntry"
        Me.txbEntry.Size = New System.Drawing.Size(128, 20)
        Me.txbEntry.TabIndex = 0
        Me.txbEntry.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Last Action:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMessageLog
        '
        Me.lbMessageLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMessageLog.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lbMessageLog.Location = New System.Drawing.Point(72, 16)
        Me.lbMessageLog.Name = "lbMessageLog"
        Me.lbMessageLog.Size = New System.Drawing.Size(464, 24)
        Me.lbMessageLog.TabIndex = 8
        Me.lbMessageLog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnMinimize
        '
        Me.btnMinimize.BackColor = System.Drawing.Color.BurlyWood
        Me.btnMinimize.Location = New System.Drawing.Point(24, 328)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(200, 40)
        Me.btnMinimize.TabIndex = 6
        Me.btnMinimize.Text = "Minimize"
        Me.btnMinimize.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'frmCheckIn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 406)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnMinimize)
        Me.Controls.Add(Me.lbMessageLog)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txbEntry)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmCheckIn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jalnoto Employee Management System"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
