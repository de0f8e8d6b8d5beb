Partial Class frmlogin

#Region " Windows Form Designer generated code "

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
    Private WithEvents btnEnter As System.Windows.Forms.Button
    Private WithEvents btnClear As System.Windows.Forms.Button
    Private WithEvents btnD As System.Windows.Forms.Button
    Private WithEvents btnE As System.Windows.Forms.Button
    Private WithEvents btnF As System.Windows.Forms.Button
    Private WithEvents btn0 As System.Windows.Forms.Button
    Private WithEvents btnC As System.Windows.Forms.Button
    Private WithEvents btn3 As System.Windows.Forms.Button
    Private WithEvents btn2 As System.Windows.Forms.Button
    Private WithEvents btn1 As System.Windows.Forms.Button
    Private WithEvents btnB As System.Windows.Forms.Button
    Friend WithEvents lblMessageForPassword As System.Windows.Forms.Label
    Private WithEvents btn6 As System.Windows.Forms.Button
    Private WithEvents btn5 As System.Windows.Forms.Button
    Private WithEvents btn4 As System.Windows.Forms.Button
    Private WithEvents btnA As System.Windows.Forms.Button
    Private WithEvents btn9 As System.Windows.Forms.Button
    Private WithEvents btn8 As System.Windows.Forms.Button
    Private WithEvents bncancel As System.Windows.Forms.Button
    Private WithEvents btn7 As System.Windows.Forms.Button
    Private WithEvents txtpw As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmlogin))
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnD = New System.Windows.Forms.Button
        Me.btnE = New System.Windows.Forms.Button
        Me.btnF = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.btnC = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btnB = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btnA = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.btnEnter = New System.Windows.Forms.Button
        Me.txtpw = New System.Windows.Forms.TextBox
        Me.bncancel = New System.Windows.Forms.Button
        Me.lblMessageForPassword = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.AccessibleDescription = resources.GetString("btnClear.AccessibleDescription")
        Me.btnClear.AccessibleName = resources.GetString("btnClear.AccessibleName")
        Me.btnClear.Anchor = CType(resources.GetObject("btnClear.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnClear.BackColor = System.Drawing.Color.BurlyWood
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.Dock = CType(resources.GetObject("btnClear.Dock"), System.Windows.Forms.DockStyle)
        Me.btnClear.Enabled = CType(resources.GetObject("btnClear.Enabled"), Boolean)
        Me.btnClear.FlatStyle = CType(resources.GetObject("btnClear.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnClear.Font = CType(resources.GetObject("btnClear.Font"), System.Drawing.Font)
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = CType(resources.GetObject("btnClear.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnClear.ImageIndex = CType(resources.GetObject("btnClear.ImageIndex"), Integer)
        Me.btnClear.ImeMode = CType(resources.GetObject("btnClear.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnClear.Location = CType(resources.GetObject("btnClear.Location"), System.Drawing.Point)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.RightToLeft = CType(resources.GetObject("btnClear.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnClear.Size = CType(resources.GetObject("btnClear.Size"), System.Drawing.Size)
        Me.btnClear.TabIndex = CType(resources.GetObject("btnClear.TabIndex"), Integer)
        Me.btnClear.Text = resources.GetString("btnClear.Text")
        Me.btnClear.TextAlign = CType(resources.GetObject("btnClear.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnClear.Visible = CType(resources.GetObject("btnClear.Visible"), Boolean)
        '
        'btnD
        '
        Me.btnD.AccessibleDescription = resources.GetString("btnD.AccessibleDescription")
        Me.btnD.AccessibleName = resources.GetString("btnD.AccessibleName")
        Me.btnD.Anchor = CType(resources.GetObject("btnD.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnD.BackColor = System.Drawing.Color.BurlyWood
        Me.btnD.BackgroundImage = CType(resources.GetObject("btnD.BackgroundImage"), System.Drawing.Image)
        Me.btnD.Dock = CType(resources.GetObject("btnD.Dock"), System.Windows.Forms.DockStyle)
        Me.btnD.Enabled = CType(resources.GetObject("btnD.Enabled"), Boolean)
        Me.btnD.FlatStyle = CType(resources.GetObject("btnD.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnD.Font = CType(resources.GetObject("btnD.Font"), System.Drawing.Font)
        Me.btnD.Image = CType(resources.GetObject("btnD.Image"), System.Drawing.Image)
        Me.btnD.ImageAlign = CType(resources.GetObject("btnD.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnD.ImageIndex = CType(resources.GetObject("btnD.ImageIndex"), Integer)
        Me.btnD.ImeMode = CType(resources.GetObject("btnD.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnD.Location = CType(resources.GetObject("btnD.Location"), System.Drawing.Point)
        Me.btnD.Name = "btnD"
        Me.btnD.RightToLeft = CType(resources.GetObject("btnD.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnD.Size = CType(resources.GetObject("btnD.Size"), System.Drawing.Size)
        Me.btnD.TabIndex = CType(resources.GetObject("btnD.TabIndex"), Integer)
        Me.btnD.Text = resources.GetString("btnD.Text")
        Me.btnD.TextAlign = CType(resources.GetObject("btnD.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnD.Visible = CType(resources.GetObject("btnD.Visible"), Boolean)
        '
        'btnE
        '
        Me.btnE.AccessibleDescription = resources.GetString("btnE.AccessibleDescription")
        Me.btnE.AccessibleName = resources.GetString("btnE.AccessibleName")
        Me.btnE.Anchor = CType(resources.GetObject("btnE.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnE.BackColor = System.Drawing.Color.BurlyWood
        Me.btnE.BackgroundImage = CType(resources.GetObject("btnE.BackgroundImage"), System.Drawing.Image)
        Me.btnE.Dock = CType(resources.GetObject("btnE.Dock"), System.Windows.Forms.DockStyle)
        Me.btnE.Enabled = CType(resources.GetObject("btnE.Enabled"), Boolean)
        Me.btnE.FlatStyle = CType(resources.GetObject("btnE.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnE.Font = CType(resources.GetObject("btnE.Font"), System.Drawing.Font)
        Me.btnE.Image = CType(resources.GetObject("btnE.Image"), System.Drawing.Image)
        Me.btnE.ImageAlign = CType(resources.GetObject("btnE.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnE.ImageIndex = CType(resources.GetObject("btnE.ImageIndex"), Integer)
        Me.btnE.ImeMode = CType(resources.GetObject("btnE.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnE.Location = CType(resources.GetObject("btnE.Location"), System.Drawing.Point)
        Me.btnE.Name = "btnE"
        Me.btnE.RightToLeft = CType(resources.GetObject("btnE.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnE.Size = CType(resources.GetObject("btnE.Size"), System.Drawing.Size)
        Me.btnE.TabIndex = CType(resources.GetObject("btnE.TabIndex"), Integer)
        Me.btnE.Text = resources.GetString("btnE.Text")
        Me.btnE.TextAlign = CType(resources.GetObject("btnE.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnE.Visible = CType(resources.GetObject("btnE.Visible"), Boolean)
        '
        'btnF
        '
        Me.btnF.AccessibleDescription = resources.GetString("btnF.AccessibleDescription")
        Me.btnF.AccessibleName = resources.GetString("btnF.AccessibleName")
        Me.btnF.Anchor = CType(resources.GetObject("btnF.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnF.BackColor = System.Drawing.Color.BurlyWood
        Me.btnF.BackgroundImage = CType(resources.GetObject("btnF.BackgroundImage"), System.Drawing.Image)
        Me.btnF.Dock = CType(resources.GetObject("btnF.Dock"), System.Windows.Forms.DockStyle)
        Me.btnF.Enabled = CType(resources.GetObject("btnF.Enabled"), Boolean)
        Me.btnF.FlatStyle = CType(resources.GetObject("btnF.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnF.Font = CType(resources.GetObject("btnF.Font"), System.Drawing.Font)
        Me.btnF.Image = CType(resources.GetObject("btnF.Image"), System.Drawing.Image)
        Me.btnF.ImageAlign = CType(resources.GetObject("btnF.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnF.ImageIndex = CType(resources.GetObject("btnF.ImageIndex"), Integer)
        Me.btnF.ImeMode = CType(resources.GetObject("btnF.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnF.Location = CType(resources.GetObject("btnF.Location"), System.Drawing.Point)
        Me.btnF.Name = "btnF"
        Me.btnF.RightToLeft = CType(resources.GetObject("btnF.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnF.Size = CType(resources.GetObject("btnF.Size"), System.Drawing.Size)
        Me.btnF.TabIndex = CType(resources.GetObject("btnF.TabIndex"), Integer)
        Me.btnF.Text = resources.GetString("btnF.Text")
        Me.btnF.TextAlign = CType(resources.GetObject("btnF.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnF.Visible = CType(resources.GetObject("btnF.Visible"), Boolean)
        '
        'btn0
        '
        Me.btn0.AccessibleDescription = resources.GetString("btn0.AccessibleDescription")
        Me.btn0.AccessibleName = resources.GetString("btn0.AccessibleName")
        Me.btn0.Anchor = CType(resources.GetObject("btn0.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn0.BackColor = System.Drawing.Color.BurlyWood
        Me.btn0.BackgroundImage = CType(resources.GetObject("btn0.BackgroundImage"), System.Drawing.Image)
        Me.btn0.Dock = CType(resources.GetObject("btn0.Dock"), System.Windows.Forms.DockStyle)
        Me.btn0.Enabled = CType(resources.GetObject("btn0.Enabled"), Boolean)
        Me.btn0.FlatStyle = CType(resources.GetObject("btn0.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn0.Font = CType(resources.GetObject("btn0.Font"), System.Drawing.Font)
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.ImageAlign = CType(resources.GetObject("btn0.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn0.ImageIndex = CType(resources.GetObject("btn0.ImageIndex"), Integer)
        Me.btn0.ImeMode = CType(resources.GetObject("btn0.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn0.Location = CType(resources.GetObject("btn0.Location"), System.Drawing.Point)
        Me.btn0.Name = "btn0"
        Me.btn0.RightToLeft = CType(resources.GetObject("btn0.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn0.Size = CType(resources.GetObject("btn0.Size"), System.Drawing.Size)
        Me.btn0.TabIndex = CType(resources.GetObject("btn0.TabIndex"), Integer)
        Me.btn0.Text = resources.GetString("btn0.Text")
        Me.btn0.TextAlign = CType(resources.GetObject("btn0.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn0.Visible = CType(resources.GetObject("btn0.Visible"), Boolean)
        '
        'btnC
        '
        Me.btnC.AccessibleDescription = resources.GetString("btnC.AccessibleDescription")
        Me.btnC.AccessibleName = resources.GetString("btnC.AccessibleName")
        Me.btnC.Anchor = CType(resources.GetObject("btnC.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnC.BackColor = System.Drawing.Color.BurlyWood
        Me.btnC.BackgroundImage = CType(resources.GetObject("btnC.BackgroundImage"), System.Drawing.Image)
        Me.btnC.Dock = CType(resources.GetObject("btnC.Dock"), System.Windows.Forms.DockStyle)
        Me.btnC.Enabled = CType(resources.GetObject("btnC.Enabled"), Boolean)
        Me.btnC.FlatStyle = CType(resources.GetObject("btnC.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnC.Font = CType(resources.GetObject("btnC.Font"), System.Drawing.Font)
        Me.btnC.Image = CType(resources.GetObject("btnC.Image"), System.Drawing.Image)
        Me.btnC.ImageAlign = CType(resources.GetObject("btnC.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnC.ImageIndex = CType(resources.GetObject("btnC.ImageIndex"), Integer)
        Me.btnC.ImeMode = CType(resources.GetObject("btnC.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnC.Location = CType(resources.GetObject("btnC.Location"), System.Drawing.Point)
        Me.btnC.Name = "btnC"
        Me.btnC.RightToLeft = CType(resources.GetObject("btnC.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnC.Size = CType(resources.GetObject("btnC.Size"), System.Drawing.Size)
        Me.btnC.TabIndex = CType(resources.GetObject("btnC.TabIndex"), Integer)
        Me.btnC.Text = resources.GetString("btnC.Text")
        Me.btnC.TextAlign = CType(resources.GetObject("btnC.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnC.Visible = CType(resources.GetObject("btnC.Visible"), Boolean)
        '
        'btn3
        '
        Me.btn3.AccessibleDescription = resources.GetString("btn3.AccessibleDescription")
        Me.btn3.AccessibleName = resources.GetString("btn3.AccessibleName")
        Me.btn3.Anchor = CType(resources.GetObject("btn3.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn3.BackColor = System.Drawing.Color.BurlyWood
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.Dock = CType(resources.GetObject("btn3.Dock"), System.Windows.Forms.DockStyle)
        Me.btn3.Enabled = CType(resources.GetObject("btn3.Enabled"), Boolean)
        Me.btn3.FlatStyle = CType(resources.GetObject("btn3.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn3.Font = CType(resources.GetObject("btn3.Font"), System.Drawing.Font)
        Me.btn3.Image = CType(resources.GetObject("btn3.Image"), System.Drawing.Image)
        Me.btn3.ImageAlign = CType(resources.GetObject("btn3.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn3.ImageIndex = CType(resources.GetObject("btn3.ImageIndex"), Integer)
        Me.btn3.ImeMode = CType(resources.GetObject("btn3.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn3.Location = CType(resources.GetObject("btn3.Location"), System.Drawing.Point)
        Me.btn3.Name = "btn3"
        Me.btn3.RightToLeft = CType(resources.GetObject("btn3.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn3.Size = CType(resources.GetObject("btn3.Size"), System.Drawing.Size)
        Me.btn3.TabIndex = CType(resources.GetObject("btn3.TabIndex"), Integer)
        Me.btn3.Text = resources.GetString("btn3.Text")
        Me.btn3.TextAlign = CType(resources.GetObject("btn3.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn3.Visible = CType(resources.GetObject("btn3.Visible"), Boolean)
        '
        'btn2
        '
        Me.btn2.AccessibleDescription = resources.GetString("btn2.AccessibleDescription")
        Me.btn2.AccessibleName = resources.GetString("btn2.AccessibleName")
        Me.btn2.Anchor = CType(resources.GetObject("btn2.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn2.BackColor = System.Drawing.Color.BurlyWood
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.Dock = CType(resources.GetObject("btn2.Dock"), System.Windows.Forms.DockStyle)
        Me.btn2.Enabled = CType(resources.GetObject("btn2.Enabled"), Boolean)
        Me.btn2.FlatStyle = CType(resources.GetObject("btn2.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn2.Font = CType(resources.GetObject("btn2.Font"), System.Drawing.Font)
        Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
        Me.btn2.ImageAlign = CType(resources.GetObject("btn2.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn2.ImageIndex = CType(resources.GetObject("btn2.ImageIndex"), Integer)
        Me.btn2.ImeMode = CType(resources.GetObject("btn2.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn2.Location = CType(resources.GetObject("btn2.Location"), System.Drawing.Point)
        Me.btn2.Name = "btn2"
        Me.btn2.RightToLeft = CType(resources.GetObject("btn2.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn2.Size = CType(resources.GetObject("btn2.Size"), System.Drawing.Size)
        Me.btn2.TabIndex = CType(resources.GetObject("btn2.TabIndex"), Integer)
        Me.btn2.Text = resources.GetString("btn2.Text")
        Me.btn2.TextAlign = CType(resources.GetObject("btn2.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn2.Visible = CType(resources.GetObject("btn2.Visible"), Boolean)
        '
        'btn1
        '
        Me.btn1.AccessibleDescription = resources.GetString("btn1.AccessibleDescription")
        Me.btn1.AccessibleName = resources.GetString("btn1.AccessibleName")
        Me.btn1.Anchor = CType(resources.GetObject("btn1.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn1.BackColor = System.Drawing.Color.BurlyWood
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.Dock = CType(resources.GetObject("btn1.Dock"), System.Windows.Forms.DockStyle)
        Me.btn1.Enabled = CType(resources.GetObject("btn1.Enabled"), Boolean)
        Me.btn1.FlatStyle = CType(resources.GetObject("btn1.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn1.Font = CType(resources.GetObject("btn1.Font"), System.Drawing.Font)
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.ImageAlign = CType(resources.GetObject("btn1.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn1.ImageIndex = CType(resources.GetObject("btn1.ImageIndex"), Integer)
        Me.btn1.ImeMode = CType(resources.GetObject("btn1.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn1.Location = CType(resources.GetObject("btn1.Location"), System.Drawing.Point)
        Me.btn1.Name = "btn1"
        Me.btn1.RightToLeft = CType(resources.GetObject("btn1.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn1.Size = CType(resources.GetObject("btn1.Size"), System.Drawing.Size)
        Me.btn1.TabIndex = CType(resources.GetObject("btn1.TabIndex"), Integer)
        Me.btn1.Text = resources.GetString("btn1.Text")
        Me.btn1.TextAlign = CType(resources.GetObject("btn1.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn1.Visible = CType(resources.GetObject("btn1.Visible"), Boolean)
        '
        'btnB
        '
        Me.btnB.AccessibleDescription = resources.GetString("btnB.AccessibleDescription")
        Me.btnB.AccessibleName = resources.GetString("btnB.AccessibleName")
        Me.btnB.Anchor = CType(resources.GetObject("btnB.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnB.BackColor = System.Drawing.Color.BurlyWood
        Me.btnB.BackgroundImage = CType(resources.GetObject("btnB.BackgroundImage"), System.Drawing.Image)
        Me.btnB.Dock = CType(resources.GetObject("btnB.Dock"), System.Windows.Forms.DockStyle)
        Me.btnB.Enabled = CType(resources.GetObject("btnB.Enabled"), Boolean)
        Me.btnB.FlatStyle = CType(resources.GetObject("btnB.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnB.Font = CType(resources.GetObject("btnB.Font"), System.Drawing.Font)
        Me.btnB.Image = CType(resources.GetObject("btnB.Image"), System.Drawing.Image)
        Me.btnB.ImageAlign = CType(resources.GetObject("btnB.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnB.ImageIndex = CType(resources.GetObject("btnB.ImageIndex"), Integer)
        Me.btnB.ImeMode = CType(resources.GetObject("btnB.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnB.Location = CType(resources.GetObject("btnB.Location"), System.Drawing.Point)
        Me.btnB.Name = "btnB"
        Me.btnB.RightToLeft = CType(resources.GetObject("btnB.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnB.Size = CType(resources.GetObject("btnB.Size"), System.Drawing.Size)
        Me.btnB.TabIndex = CType(resources.GetObject("btnB.TabIndex"), Integer)
        Me.btnB.Text = resources.GetString("btnB.Text")
        Me.btnB.TextAlign = CType(resources.GetObject("btnB.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnB.Visible = CType(resources.GetObject("btnB.Visible"), Boolean)
        '
        'btn6
        '
        Me.btn6.AccessibleDescription = resources.GetString("btn6.AccessibleDescription")
        Me.btn6.AccessibleName = resources.GetString("btn6.AccessibleName")
        Me.btn6.Anchor = CType(resources.GetObject("btn6.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn6.BackColor = System.Drawing.Color.BurlyWood
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.Dock = CType(resources.GetObject("btn6.Dock"), System.Windows.Forms.DockStyle)
        Me.btn6.Enabled = CType(resources.GetObject("btn6.Enabled"), Boolean)
        Me.btn6.FlatStyle = CType(resources.GetObject("btn6.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn6.Font = CType(resources.GetObject("btn6.Font"), System.Drawing.Font)
        Me.btn6.Image = CType(resources.GetObject("btn6.Image"), System.Drawing.Image)
        Me.btn6.ImageAlign = CType(resources.GetObject("btn6.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn6.ImageIndex = CType(resources.GetObject("btn6.ImageIndex"), Integer)
        Me.btn6.ImeMode = CType(resources.GetObject("btn6.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn6.Location = CType(resources.GetObject("btn6.Location"), System.Drawing.Point)
        Me.btn6.Name = "btn6"
        Me.btn6.RightToLeft = CType(resources.GetObject("btn6.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn6.Size = CType(resources.GetObject("btn6.Size"), System.Drawing.Size)
        Me.btn6.TabIndex = CType(resources.GetObject("btn6.TabIndex"), Integer)
        Me.btn6.Text = resources.GetString("btn6.Text")
        Me.btn6.TextAlign = CType(resources.GetObject("btn6.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn6.Visible = CType(resources.GetObject("btn6.Visible"), Boolean)
        '
        'btn5
        '
        Me.btn5.AccessibleDescription = resources.GetString("btn5.AccessibleDescription")
        Me.btn5.AccessibleName = resources.GetString("btn5.AccessibleName")
        Me.btn5.Anchor = CType(resources.GetObject("btn5.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn5.BackColor = System.Drawing.Color.BurlyWood
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.Dock = CType(resources.GetObject("btn5.Dock"), System.Windows.Forms.DockStyle)
        Me.btn5.Enabled = CType(resources.GetObject("btn5.Enabled"), Boolean)
        Me.btn5.FlatStyle = CType(resources.GetObject("btn5.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn5.Font = CType(resources.GetObject("btn5.Font"), System.Drawing.Font)
        Me.btn5.Image = CType(resources.GetObject("btn5.Image"), System.Drawing.Image)
        Me.btn5.ImageAlign = CType(resources.GetObject("btn5.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn5.ImageIndex = CType(resources.GetObject("btn5.ImageIndex"), Integer)
        Me.btn5.ImeMode = CType(resources.GetObject("btn5.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn5.Location = CType(resources.GetObject("btn5.Location"), System.Drawing.Point)
        Me.btn5.Name = "btn5"
        Me.btn5.RightToLeft = CType(resources.GetObject("btn5.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn5.Size = CType(resources.GetObject("btn5.Size"), System.Drawing.Size)
        Me.btn5.TabIndex = CType(resources.GetObject("btn5.TabIndex"), Integer)
        Me.btn5.Text = resources.GetString("btn5.Text")
        Me.btn5.TextAlign = CType(resources.GetObject("btn5.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn5.Visible = CType(resources.GetObject("btn5.Visible"), Boolean)
        '
        'btn4
        '
        Me.btn4.AccessibleDescription = resources.GetString("btn4.AccessibleDescription")
        Me.btn4.AccessibleName = resources.GetString("btn4.AccessibleName")
        Me.btn4.Anchor = CType(resources.GetObject("btn4.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn4.BackColor = System.Drawing.Color.BurlyWood
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.Dock = CType(resources.GetObject("btn4.Dock"), System.Windows.Forms.DockStyle)
        Me.btn4.Enabled = CType(resources.GetObject("btn4.Enabled"), Boolean)
        Me.btn4.FlatStyle = CType(resources.GetObject("btn4.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn4.Font = CType(resources.GetObject("btn4.Font"), System.Drawing.Font)
        Me.btn4.Image = CType(resources.GetObject("btn4.Image"), System.Drawing.Image)
        Me.btn4.ImageAlign = CType(resources.GetObject("btn4.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn4.ImageIndex = CType(resources.GetObject("btn4.ImageIndex"), Integer)
        Me.btn4.ImeMode = CType(resources.GetObject("btn4.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn4.Location = CType(resources.GetObject("btn4.Location"), System.Drawing.Point)
        Me.btn4.Name = "btn4"
        Me.btn4.RightToLeft = CType(resources.GetObject("btn4.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn4.Size = CType(resources.GetObject("btn4.Size"), System.Drawing.Size)
        Me.btn4.TabIndex = CType(resources.GetObject("btn4.TabIndex"), Integer)
        Me.btn4.Text = resources.GetString("btn4.Text")
        Me.btn4.TextAlign = CType(resources.GetObject("btn4.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn4.Visible = CType(resources.GetObject("btn4.Visible"), Boolean)
        '
        'btnA
        '
        Me.btnA.AccessibleDescription = resources.GetString("btnA.AccessibleDescription")
        Me.btnA.AccessibleName = resources.GetString("btnA.AccessibleName")
        Me.btnA.Anchor = CType(resources.GetObject("btnA.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnA.BackColor = System.Drawing.Color.BurlyWood
        Me.btnA.BackgroundImage = CType(resources.GetObject("btnA.BackgroundImage"), System.Drawing.Image)
        Me.btnA.Dock = CType(resources.GetObject("btnA.Dock"), System.Windows.Forms.DockStyle)
        Me.btnA.Enabled = CType(resources.GetObject("btnA.Enabled"), Boolean)
        Me.btnA.FlatStyle = CType(resources.GetObject("btnA.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnA.Font = CType(resources.GetObject("btnA.Font"), System.Drawing.Font)
        Me.btnA.Image = CType(resources.GetObject("btnA.Image"), System.Drawing.Image)
        Me.btnA.ImageAlign = CType(resources.GetObject("btnA.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnA.ImageIndex = CType(resources.GetObject("btnA.ImageIndex"), Integer)
        Me.btnA.ImeMode = CType(resources.GetObject("btnA.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnA.Location = CType(resources.GetObject("btnA.Location"), System.Drawing.Point)
        Me.btnA.Name = "btnA"
        Me.btnA.RightToLeft = CType(resources.GetObject("btnA.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnA.Size = CType(resources.GetObject("btnA.Size"), System.Drawing.Size)
        Me.btnA.TabIndex = CType(resources.GetObject("btnA.TabIndex"), Integer)
        Me.btnA.Text = resources.GetString("btnA.Text")
        Me.btnA.TextAlign = CType(resources.GetObject("btnA.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnA.Visible = CType(resources.GetObject("btnA.Visible"), Boolean)
        '
        'btn9
        '
        Me.btn9.AccessibleDescription = resources.GetString("btn9.AccessibleDescription")
        Me.btn9.AccessibleName = resources.GetString("btn9.AccessibleName")
        Me.btn9.Anchor = CType(resources.GetObject("btn9.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn9.BackColor = System.Drawing.Color.BurlyWood
        Me.btn9.BackgroundImage = CType(resources.GetObject("btn9.BackgroundImage"), System.Drawing.Image)
        Me.btn9.Dock = CType(resources.GetObject("btn9.Dock"), System.Windows.Forms.DockStyle)
        Me.btn9.Enabled = CType(resources.GetObject("btn9.Enabled"), Boolean)
        Me.btn9.FlatStyle = CType(resources.GetObject("btn9.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn9.Font = CType(resources.GetObject("btn9.Font"), System.Drawing.Font)
        Me.btn9.Image = CType(resources.GetObject("btn9.Image"), System.Drawing.Image)
        Me.btn9.ImageAlign = CType(resources.GetObject("btn9.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn9.ImageIndex = CType(resources.GetObject("btn9.ImageIndex"), Integer)
        Me.btn9.ImeMode = CType(resources.GetObject("btn9.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn9.Location = CType(resources.GetObject("btn9.Location"), System.Drawing.Point)
        Me.btn9.Name = "btn9"
        Me.btn9.RightToLeft = CType(resources.GetObject("btn9.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn9.Size = CType(resources.GetObject("btn9.Size"), System.Drawing.Size)
        Me.btn9.TabIndex = CType(resources.GetObject("btn9.TabIndex"), Integer)
        Me.btn9.Text = resources.GetString("btn9.Text")
        Me.btn9.TextAlign = CType(resources.GetObject("btn9.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn9.Visible = CType(resources.GetObject("btn9.Visible"), Boolean)
        '
        'btn8
        '
        Me.btn8.AccessibleDescription = resources.GetString("btn8.AccessibleDescription")
        Me.btn8.AccessibleName = resources.GetString("btn8.AccessibleName")
        Me.btn8.Anchor = CType(resources.GetObject("btn8.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn8.BackColor = System.Drawing.Color.BurlyWood
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.Dock = CType(resources.GetObject("btn8.Dock"), System.Windows.Forms.DockStyle)
        Me.btn8.Enabled = CType(resources.GetObject("btn8.Enabled"), Boolean)
        Me.btn8.FlatStyle = CType(resources.GetObject("btn8.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn8.Font = CType(resources.GetObject("btn8.Font"), System.Drawing.Font)
        Me.btn8.Image = CType(resources.GetObject("btn8.Image"), System.Drawing.Image)
        Me.btn8.ImageAlign = CType(resources.GetObject("btn8.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn8.ImageIndex = CType(resources.GetObject("btn8.ImageIndex"), Integer)
        Me.btn8.ImeMode = CType(resources.GetObject("btn8.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn8.Location = CType(resources.GetObject("btn8.Location"), System.Drawing.Point)
        Me.btn8.Name = "btn8"
        Me.btn8.RightToLeft = CType(resources.GetObject("btn8.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn8.Size = CType(resources.GetObject("btn8.Size"), System.Drawing.Size)
        Me.btn8.TabIndex = CType(resources.GetObject("btn8.TabIndex"), Integer)
        Me.btn8.Text = resources.GetString("btn8.Text")
        Me.btn8.TextAlign = CType(resources.GetObject("btn8.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn8.Visible = CType(resources.GetObject("btn8.Visible"), Boolean)
        '
        'btn7
        '
        Me.btn7.AccessibleDescription = resources.GetString("btn7.AccessibleDescription")
        Me.btn7.AccessibleName = resources.GetString("btn7.AccessibleName")
        Me.btn7.Anchor = CType(resources.GetObject("btn7.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btn7.BackColor = System.Drawing.Color.BurlyWood
        Me.btn7.BackgroundImage = CType(resources.GetObject("btn7.BackgroundImage"), System.Drawing.Image)
        Me.btn7.Dock = CType(resources.GetObject("btn7.Dock"), System.Windows.Forms.DockStyle)
        Me.btn7.Enabled = CType(resources.GetObject("btn7.Enabled"), Boolean)
        Me.btn7.FlatStyle = CType(resources.GetObject("btn7.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btn7.Font = CType(resources.GetObject("btn7.Font"), System.Drawing.Font)
        Me.btn7.Image = CType(resources.GetObject("btn7.Image"), System.Drawing.Image)
        Me.btn7.ImageAlign = CType(resources.GetObject("btn7.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btn7.ImageIndex = CType(resources.GetObject("btn7.ImageIndex"), Integer)
        Me.btn7.ImeMode = CType(resources.GetObject("btn7.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btn7.Location = CType(resources.GetObject("btn7.Location"), System.Drawing.Point)
        Me.btn7.Name = "btn7"
        Me.btn7.RightToLeft = CType(resources.GetObject("btn7.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btn7.Size = CType(resources.GetObject("btn7.Size"), System.Drawing.Size)
        Me.btn7.TabIndex = CType(resources.GetObject("btn7.TabIndex"), Integer)
        Me.btn7.Text = resources.GetString("btn7.Text")
        Me.btn7.TextAlign = CType(resources.GetObject("btn7.TextAlign"), System.Drawing.ContentAlignment)
        Me.btn7.Visible = CType(resources.GetObject("btn7.Visible"), Boolean)
        '
        'btnEnter
        '
        Me.btnEnter.AccessibleDescription = resources.GetString("btnEnter.AccessibleDescription")
        Me.btnEnter.AccessibleName = resources.GetString("btnEnter.AccessibleName")
        Me.btnEnter.Anchor = CType(resources.GetObject("btnEnter.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.btnEnter.BackColor = System.Drawing.Color.BurlyWood
        Me.btnEnter.BackgroundImage = CType(resources.GetObject("btnEnter.BackgroundImage"), System.Drawing.Image)
        Me.btnEnter.Dock = CType(resources.GetObject("btnEnter.Dock"), System.Windows.Forms.DockStyle)
        Me.btnEnter.Enabled = CType(resources.GetObject("btnEnter.Enabled"), Boolean)
        Me.btnEnter.FlatStyle = CType(resources.GetObject("btnEnter.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.btnEnter.Font = CType(resources.GetObject("btnEnter.Font"), System.Drawing.Font)
        Me.btnEnter.Image = CType(resources.GetObject("btnEnter.Image"), System.Drawing.Image)
        Me.btnEnter.ImageAlign = CType(resources.GetObject("btnEnter.ImageAlign"), System.Drawing.ContentAlignment)
        Me.btnEnter.ImageIndex = CType(resources.GetObject("btnEnter.ImageIndex"), Integer)
        Me.btnEnter.ImeMode = CType(resources.GetObject("btnEnter.ImeMode"), System.Windows.Forms.ImeMode)
        Me.btnEnter.Location = CType(resources.GetObject("btnEnter.Location"), System.Drawing.Point)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.RightToLeft = CType(resources.GetObject("btnEnter.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.btnEnter.Size = CType(resources.GetObject("btnEnter.Size"), System.Drawing.Size)
        Me.btnEnter.TabIndex = CType(resources.GetObject("btnEnter.TabIndex"), Integer)
        Me.btnEnter.Text = resources.GetString("btnEnter.Text")
        Me.btnEnter.TextAlign = CType(resources.GetObject("btnEnter.TextAlign"), System.Drawing.ContentAlignment)
        Me.btnEnter.Visible = CType(resources.GetObject("btnEnter.Visible"), Boolean)
        '
        'txtpw
        '
        Me.txtpw.AccessibleDescription = resources.GetString("txtpw.AccessibleDescription")
        Me.txtpw.AccessibleName = resources.GetString("txtpw.AccessibleName")
        Me.txtpw.Anchor = CType(resources.GetObject("txtpw.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.txtpw.AutoSize = CType(resources.GetObject("txtpw.AutoSize"), Boolean)
        Me.txtpw.BackgroundImage = CType(resources.GetObject("txtpw.BackgroundImage"), System.Drawing.Image)
        Me.txtpw.Dock = CType(resources.GetObject("txtpw.Dock"), System.Windows.Forms.DockStyle)
        Me.txtpw.Enabled = CType(resources.GetObject("txtpw.Enabled"), Boolean)
        Me.txtpw.Font = CType(resources.GetObject("txtpw.Font"), System.Drawing.Font)
        Me.txtpw.ImeMode = CType(resources.GetObject("txtpw.ImeMode"), System.Windows.Forms.ImeMode)
        Me.txtpw.Location = CType(resources.GetObject("txtpw.Location"), System.Drawing.Point)
        Me.txtpw.MaxLength = CType(resources.GetObject("txtpw.MaxLength"), Integer)
        Me.txtpw.Multiline = CType(resources.GetObject("txtpw.Multiline"), Boolean)
        Me.txtpw.Name = "txtpw"
        Me.txtpw.PasswordChar = CType(resources.GetObject("txtpw.PasswordChar"), Char)
        Me.txtpw.RightToLeft = CType(resources.GetObject("txtpw.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.txtpw.ScrollBars = CType(resources.GetObject("txtpw.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.txtpw.Size = CType(resources.GetObject("txtpw.Size"), System.Drawing.Size)
        Me.txtpw.TabIndex = CType(resources.GetObject("txtpw.TabIndex"), Integer)
        Me.txtpw.Text = resources.GetString("txtpw.Text")
        Me.txtpw.TextAlign = CType(resources.GetObject("txtpw.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.txtpw.Visible = CType(resources.GetObject("txtpw.Visible"), Boolean)
        Me.txtpw.WordWrap = CType(resources.GetObject("txtpw.WordWrap"), Boolean)
        '
        'bncancel
        '
        Me.bncancel.AccessibleDescription = resources.GetString("bncancel.AccessibleDescription")
        Me.bncancel.AccessibleName = resources.GetString("bncancel.AccessibleName")
        Me.bncancel.Anchor = CType(resources.GetObject("bncancel.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.bncancel.BackColor = System.Drawing.Color.BurlyWood
        Me.bncancel.BackgroundImage = CType(resources.GetObject("bncancel.BackgroundImage"), System.Drawing.Image)
        Me.bncancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bncancel.Dock = CType(resources.GetObject("bncancel.Dock"), System.Windows.Forms.DockStyle)
        Me.bncancel.Enabled = CType(resources.GetObject("bncancel.Enabled"), Boolean)
        Me.bncancel.FlatStyle = CType(resources.GetObject("bncancel.FlatStyle"), System.Windows.Forms.FlatStyle)
        Me.bncancel.Font = CType(resources.GetObject("bncancel.Font"), System.Drawing.Font)
        Me.bncancel.Image = CType(resources.GetObject("bncancel.Image"), System.Drawing.Image)
        Me.bncancel.ImageAlign = CType(resources.GetObject("bncancel.ImageAlign"), System.Drawing.ContentAlignment)
        Me.bncancel.ImageIndex = CType(resources.GetObject("bncancel.ImageIndex"), Integer)
        Me.bncancel.ImeMode = CType(resources.GetObject("bncancel.ImeMode"), System.Windows.Forms.ImeMode)
        Me.bncancel.Location = CType(resources.GetObject("bncancel.Location"), System.Drawing.Point)
        Me.bncancel.Name = "bncancel"
        Me.bncancel.RightToLeft = CType(resources.GetObject("bncancel.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.bncancel.Size = CType(resources.GetObject("bncancel.Size"), System.Drawing.Size)
        Me.bncancel.TabIndex = CType(resources.GetObject("bncancel.TabIndex"), Integer)
        Me.bncancel.Text = resources.GetString("bncancel.Text")
        Me.bncancel.TextAlign = CType(resources.GetObject("bncancel.TextAlign"), System.Drawing.ContentAlignment)
        Me.bncancel.Visible = CType(resources.GetObject("bncancel.Visible"), Boolean)
        '
        'lblMessageForPassword
        '
        Me.lblMessageForPassword.AccessibleDescription = resources.GetString("lblMessageForPassword.AccessibleDescription")
        Me.lblMessageForPassword.AccessibleName = resources.GetString("lblMessageForPassword.AccessibleName")
        Me.lblMessageForPassword.Anchor = CType(resources.GetObject("lblMessageForPassword.Anchor"), System.Windows.Forms.AnchorStyles)
        Me.lblMessageForPassword.AutoSize = CType(resources.GetObject("lblMessageForPassword.AutoSize"), Boolean)
        Me.lblMessageForPassword.Dock = CType(resources.GetObject("lblMessageForPassword.Dock"), System.Windows.Forms.DockStyle)
        Me.lblMessageForPassword.Enabled = CType(resources.GetObject("lblMessageForPassword.Enabled"), Boolean)
        Me.lblMessageForPassword.Font = CType(resources.GetObject("lblMessageForPassword.Font"), System.Drawing.Font)
        Me.lblMessageForPassword.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMessageForPassword.Image = CType(resources.GetObject("lblMessageForPassword.Image"), System.Drawing.Image)
        Me.lblMessageForPassword.ImageAlign = CType(resources.GetObject("lblMessageForPassword.ImageAlign"), System.Drawing.ContentAlignment)
        Me.lblMessageForPassword.ImageIndex = CType(resources.GetObject("lblMessageForPassword.ImageIndex"), Integer)
        Me.lblMessageForPassword.ImeMode = CType(resources.GetObject("lblMessageForPassword.ImeMode"), System.Windows.Forms.ImeMode)
        Me.lblMessageForPassword.Location = CType(resources.GetObject("lblMessageForPassword.Location"), System.Drawing.Point)
        Me.lblMessageForPassword.Name = "lblMessageForPassword"
        Me.lblMessageForPassword.RightToLeft = CType(resources.GetObject("lblMessageForPassword.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.lblMessageForPassword.Size = CType(resources.GetObject("lblMessageForPassword.Size"), System.Drawing.Size)
        Me.lblMessageForPassword.TabIndex = CType(resources.GetObject("lblMessageForPassword.TabIndex"), Integer)
        Me.lblMessageForPassword.Text = resources.GetString("lblMessageForPassword.Text")
        Me.lblMessageForPassword.TextAlign = CType(resources.GetObject("lblMessageForPassword.TextAlign"), System.Drawing.ContentAlignment)
        Me.lblMessageForPassword.Visible = CType(resources.GetObject("lblMessageForPassword.Visible"), Boolean)
        '
        'frmlogin
        '
        Me.AcceptButton = Me.btnEnter
        Me.AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        Me.AccessibleName = resources.GetString("$this.AccessibleName")
        Me.AutoScale = False
        Me.AutoScaleBaseSize = CType(resources.GetObject("$this.AutoScaleBaseSize"), System.Drawing.Size)
        Me.AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        Me.AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        Me.AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton = Me.bncancel
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMessageForPassword)
        Me.Controls.Add(Me.bncancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnD)
        Me.Controls.Add(Me.btnE)
        Me.Controls.Add(Me.btnF)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btnC)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btnB)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btnA)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btnEnter)
        Me.Controls.Add(Me.txtpw)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.MaximumSize = CType(resources.GetObject("$this.MaximumSize"), System.Drawing.Size)
        Me.MinimumSize = CType(resources.GetObject("$this.MinimumSize"), System.Drawing.Size)
        Me.Name = "frmlogin"
        Me.RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Me.ShowInTaskbar = False
        Me.StartPosition = CType(resources.GetObject("$this.StartPosition"), System.Windows.Forms.FormStartPosition)
        Me.Text = resources.GetString("$this.Text")
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
