#Region " Imports "

Imports Microsoft.VisualBasic
Imports System
Imports time = System.DateTime
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.Odbc

Imports CheckIn.GlobalLib
Imports CheckIn.MainLib
Imports CheckIn.LoginLib
Imports CheckIn.EmployeeLib


#End Region

Public Class frmCheckIn

#Region " Windows Form Designer generated code "
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmCheckIn)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        '-- Add the constructor code after InitializeComponent() --

        '- Notify icon -
        nIcon = New NotifyIcon(components)
        ' The path is relative, so the icon file must be in the working directory or the
        ' constructor throws.
        nIcon.Icon = New Icon("CheckIn.ICO")
        nIcon.ContextMenu = Me.ContextMenu
        nIcon.Text = "Jalnoto Employee Management System"
        nIcon.Visible = True


    End Sub

#End Region

#Region "Load"
    Private Sub frmCheckIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'set return date range
        dtStartDate = Now.Date
        ' The end is the last second of today: a start of 00:00:00 gives 23:59:59 on the same day.
        dtEndDate = dtStartDate.AddDays(1).AddSeconds(-1)

        Dim defconnection As IDbConnection

        InitDB(defconnection)

        If isDataBaseValid() Then

            LoadEmployeesData(CType(defconnection, OdbcConnection))

            LoadEmployeeList("", False, employeeList)

            defconnection.Close()

            'set current employee to new empty instance
            curEmployee = New EmployeeCard

            ' Parks the entry box above the client area so it can still hold focus and take reader
            ' input without being seen.
            txbEntry.Location = New Point(0, -50)
            TimerSwipe.Enabled = True
        Else
            MessageBox.Show("Loading database failed. Please check the installation or reinstall the application.", "Loading failed", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' This is the form passed to Application.Run, so closing it during Load ends the
            ' application.
            Me.Close()
        End If
    End Sub

#End Region

#Region " Input Processing "
    Private Sub txbEntry_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbEntry.TextChanged
        Dim ActionInfo As String
        'txbEntry is the textbox that receives the swipe input from the card reader
        Dim strID As String = txbEntry.Text.Trim
        ActionInfo = String.Empty

        'test for begin and end characters 
        If strID.StartsWith("%") And strID.EndsWith("?") Then
            ' '% and ? are used as beginning and ending marker in the Input from AT-101E magred card reader
            'so if the Id has been read then we know that strID starts and ends with %,? signs respectively.

            'reset current employee class 
            curEmployee.ResetData()

            'remove the % and ? sign, since they are not part of the id
            ProcessCardId(strID)

            'Check CardId in the Database
            Dim drEmp As DataRow = CheckCardId(strID)

            'identify the CardId
            If drEmp Is Nothing Then
                curEmployee.ResetData()

                'prepare last action info if card is invalid
                ActionInfo = Now() & " - Card ID: " & strID & " Error: invalid card."
            Else
                'save employee data
                curEmployee.ProcessEmployee(drEmp)

                'prepare last action info if card is valid
                curEmployee.DoCheckAction(ActionInfo)
            End If
            'select the text so the next swipe replaces it
            txbEntry.SelectAll()
        End If

        ' This runs on every keystroke from the reader, so the label is blanked until a complete
        ' %...? swipe arrives.
        lbMessageLog.Text = ActionInfo

        'add last action info to the list box if it's not empty
        If Not ActionInfo.Equals(String.Empty) Then
            ' The newest entry goes first and is selected, so it stays in view.
            lbMessageBox.Items.Insert(0, ActionInfo)
            lbMessageBox.SelectedIndex = 0
        End If


    End Sub


    Sub ProcessCardId(ByRef strID As String)
        ' Only the first "%" and the first "?" are removed; any others stay in the ID.
        strID = strID.Remove(strID.IndexOf("%"), 1)
        strID = strID.Remove(strID.IndexOf("?"), 1)
        ' Assigning Text raises TextChanged again; the stripped text lacks the markers, so the
        ' nested pass only blanks lbMessageLog before the next line refills it.
        txbEntry.Text = strID
        lbMessageLog.Text = strID
    End Sub
#End Region

#Region " Labels and Listboxes"

    Private Sub btnClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLog.Click

        lbMessageBox.Items.Clear()

        Dim ActionInfo As String
        ActionInfo = "To check in or check out, swipe your card now."
        ' Puts back the prompt the designer loads, so clearing never leaves the list empty.
        lbMessageBox.Items.Insert(0, ActionInfo)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every 700 ms tick pulls focus back to txbEntry so swipes land there and not in a button.
    ''' </summary>
    Private Sub TimerSwipe_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSwipe.Tick
        If Me.ActiveControl Is txbEntry Then
        Else
            txbEntry.Focus()
        End If
    End Sub
#End Region

#Region " Admin Login & Panel "

    Private Sub btnAdminLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdminLogin.Click
        Dim bLogin As Boolean

        bLogin = DoLogin()

        If bLogin = True Then
            Dim AdminPanel As New frmAdmin
            AdminPanel.ShowDialog()
        End If
    End Sub

#End Region


    Private Sub frmCheckIn_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        TimerSwipe.Enabled = False
    End Sub

    ''' <summary>
    ''' The timer stops while the form lacks focus so it does not pull focus back from other windows
    ''' such as the admin panel.
    ''' </summary>
    Private Sub frmCheckIn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        TimerSwipe.Enabled = False
    End Sub

    Private Sub frmCheckIn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        TimerSwipe.Enabled = True
    End Sub

    Private WithEvents nIcon As NotifyIcon
    Private Sub btnMyHours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("Develope Note: This button will show a form for a user to swipe his/her card then it will display the total hours within the selected date")
    End Sub

    Private Sub nIcon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nIcon.Click
        ' Under Mono a window hidden while minimized reads back as Normal, so hidden counts too.
        If Me.WindowState = FormWindowState.Minimized Or Not Me.Visible Then
            Me.Visible = True
            Me.WindowState = FormWindowState.Normal
            TimerSwipe.Enabled = True
        End If
        Me.Activate()
    End Sub


    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        Me.WindowState = FormWindowState.Minimized
        ' With ShowInTaskbar off, the tray icon is the only way back once hidden.
        Me.Visible = False
    End Sub

    Private Sub frmCheckIn_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Hides the tray icon so it does not linger after exit.
        nIcon.Visible = False
    End Sub

End Class
