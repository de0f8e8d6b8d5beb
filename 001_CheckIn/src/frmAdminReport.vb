' Builds an admin report of employee check-in and check-out logs in a list box, and can print it.
' The combo box of registered employees, plus the Select All button, decides whether logs are
' loaded for one card or for everyone. Each time, DisplayLogList rebuilds the list box from the
' loaded rows and the shared dtStartDate and dtEndDate range. Refresh replaces that range with the
' picker values, and closing the form resets it to today. Printing reads the list box lines back
' out, page by page, starting from printLine.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Public Class frmAdminReport
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the combo index, or -1 when all employees are shown; Load and Refresh use it to choose
    ''' between all logs and one card's logs.
    ''' </summary>
    Public selIndex As Integer = -1

    ''' <summary>
    ''' The rows most recently loaded; DisplayLogList reads the cardID, intime and outtime columns
    ''' of each one.
    ''' </summary>
    Private logDrs() As DataRow
    ''' <summary>
    ''' The list box line that the next printed page starts with.
    ''' </summary>
    Private printLine As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


#End Region

    ''' <summary>
    ''' The passed index is stored, but Load overwrites selIndex with the combo's own selection once
    ''' the list is bound.
    ''' </summary>
    Public Sub New(ByVal selectedIndex As Integer)
        MyBase.New()

        selIndex = selectedIndex

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' DisplayEmployeeList selects index 0 whenever there is at least one employee, so selIndex is
    ''' -1 here only when the employee list is empty.
    ''' </summary>
    Private Sub frmAdminReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EmployeeLib.LoadRegisteredEmployees(selectedEmpList)
        DisplayEmployeeList(selectedEmpList)

        selIndex = Me.cbEmployees.SelectedIndex
        If selIndex = -1 Then
            logDrs = EmployeeCardLib.LoadAllLogs()
        Else
            logDrs = EmployeeCardLib.LoadLogsByCardId(EmployeeLib.GetCardByID(cbEmployees.SelectedValue))
        End If

        DisplayLogList(logDrs, If(selIndex = -1, -1, CType(cbEmployees.SelectedValue, Integer)))

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' With empID -1 it writes one block per employee in selectedEmpList; otherwise it writes one
    ''' block for the employee whose staff id is empID, followed by that employee's event history.
    ''' </summary>
    Sub DisplayLogList(ByVal logDrs() As DataRow, ByVal empID As Integer)
        Me.lbMessageBox.Items.Clear()

        Dim selEmployee As Employee
        Dim aRow As DataRow
        Dim strText As String = String.Empty

        'If empID <> -1, empID number represents staff id in register_employee table
        'If empID = -1,    -1 represents all employees

        'If All employees is selected, then loop through the selected employee list

        If empID = -1 Then
            Dim totalHrs As Integer = 0
            Dim totalMins As Integer = 0
            Dim totalSecs As Integer = 0

            For Each selEmployee In selectedEmpList
                strText = "CARD ID: " & selEmployee.GetCardID()
                Me.lbMessageBox.Items.Add(strText)
                strText = "EMPLOYEE NAME: " & selEmployee.FullName
                Me.lbMessageBox.Items.Add(strText)
                strText = "STATUS: " & selEmployee.GetStatusString
                Me.lbMessageBox.Items.Add(strText)
                strText = "WAGE: " & formatCurrency(selEmployee.GetWage(), 100)
                Me.lbMessageBox.Items.Add(strText)
                strText = "FROM: " & dtStartDate.ToShortDateString()
                Me.lbMessageBox.Items.Add(strText)
                strText = "TO: " & dtEndDate.ToShortDateString()
                Me.lbMessageBox.Items.Add(strText)

                For Each aRow In logDrs
                    ' Rows with no outtime are open sessions with no end time, so they are left
                    ' out of the totals.
                    If (aRow("outtime") Is Nothing Or aRow("outtime") Is DBNull.Value) Then
                    Else
                        ' In all-employees mode logDrs holds every card's rows, so only the rows
                        ' whose cardID text matches this employee are added to the totals.
                        If CStr(aRow("cardID")).Equals(selEmployee.GetCardID()) Then
                            Dim tStart As Date = CType(aRow("intime"), Date)
                            Dim tEnd As Date = CType(aRow("outtime"), Date)
                            Call DateLib.TimeDifference(tStart, tEnd, totalHrs, totalMins, totalSecs)
                        End If
                    End If
                Next
                strText = "TOTAL HOURS: " & totalHrs & " Hrs " & totalMins & " Mins " & totalSecs & " Secs"
                Me.lbMessageBox.Items.Add(strText)

                Dim wage As Double = selEmployee.GetWage()
                Dim totalPay As Double = 0

                ' Converts the time to hours before multiplying; for example, a wage of 20 with 7
                ' Hrs 30 Mins 0 Secs gives 20 * (7 + 0.5 + 0) = 150.
                totalPay = wage * (totalHrs + (totalMins / 60.0) + ((totalSecs / 60.0) / 60.0))
                strText = "TOTAL PAY: " & formatCurrency(totalPay, 100)
                Me.lbMessageBox.Items.Add(strText)

                ' Adds a blank separator line between employee blocks.
                strText = vbCr
                Me.lbMessageBox.Items.Add(strText)

                ' Zeroed so the next employee's totals start from nothing instead of carrying this
                ' employee's time.
                totalHrs = 0
                totalMins = 0
                totalSecs = 0
            Next

            'else if an employee is selected, then find that employee in register_employee table, then load that employee
        Else
            ' Looks up the employee by the staff id that the combo exposes through ValueMember.
            selEmployee = selectedEmpList.Find(empID)

            strText = "CARD ID: " & selEmployee.GetCardID()
            Me.lbMessageBox.Items.Add(strText)
            strText = "EMPLOYEE NAME: " & selEmployee.FullName
            Me.lbMessageBox.Items.Add(strText)
            strText = "STATUS: " & selEmployee.GetStatusString
            Me.lbMessageBox.Items.Add(strText)
            strText = "WAGE: " & formatCurrency(selEmployee.GetWage(), 100)
            Me.lbMessageBox.Items.Add(strText)
            strText = "FROM: " & dtStartDate.ToShortDateString()
            Me.lbMessageBox.Items.Add(strText)
            strText = "TO: " & dtEndDate.ToShortDateString()
            Me.lbMessageBox.Items.Add(strText)

            Dim totalHrs As Integer = 0
            Dim totalMins As Integer = 0
            Dim totalSecs As Integer = 0

            ' Here logDrs was already loaded for this one card, so no cardID filter is needed.
            For Each aRow In logDrs
                If (aRow("outtime") Is Nothing Or aRow("outtime") Is DBNull.Value) Then
                Else
                    Dim tStart As Date = CType(aRow("intime"), Date)
                    Dim tEnd As Date = CType(aRow("outtime"), Date)
                    Call DateLib.TimeDifference(tStart, tEnd, totalHrs, totalMins, totalSecs)
                End If
            Next
            strText = "TOTAL HOURS: " & totalHrs & " Hrs " & totalMins & " Mins " & totalSecs & " Secs"
            Me.lbMessageBox.Items.Add(strText)

            Dim wage As Double = selEmployee.GetWage()
            Dim totalPay As Double = 0

            totalPay = wage * (totalHrs + (totalMins / 60.0) + ((totalSecs / 60.0) / 60.0))
            strText = "TOTAL PAY: " & formatCurrency(totalPay, 100)
            Me.lbMessageBox.Items.Add(strText)

            strText = "EVENT HISTORY: (CHECK-IN => CHECK-OUT)"
            Me.lbMessageBox.Items.Add(strText)

            ' The history lists every row, open sessions included, so a session that is still open
            ' shows an empty OUT value.
            If logDrs.Length = 0 Then
                strText = "     No event found."
                Me.lbMessageBox.Items.Add(strText)
            Else
                For Each aRow In logDrs
                    strText = "     IN: " & aRow("intime")
                    Me.lbMessageBox.Items.Add(strText)
                    strText = "     >  OUT: " & aRow("outtime")
                    Me.lbMessageBox.Items.Add(strText)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets ValueMember before DataSource so SelectedValue returns staffID as soon as the list is
    ''' bound; it also clears any typed text first.
    ''' </summary>
    Sub DisplayEmployeeList(ByVal selEmpList As EmployeeCollection)
        'bind employee data to the combobox
        Me.cbEmployees.Text = String.Empty
        Me.cbEmployees.ValueMember = "staffID"
        Me.cbEmployees.DataSource = selEmpList
        Me.cbEmployees.DisplayMember = "FullName"
        If Me.cbEmployees.Items.Count > 0 Then
            Me.cbEmployees.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same binding as DisplayEmployeeList, except that the combo text is not cleared first.
    ''' </summary>
    Sub RefreshDisplayList(ByVal selEmpList As EmployeeCollection)
        'bind employee data to the combobox
        Me.cbEmployees.ValueMember = "staffID"
        Me.cbEmployees.DataSource = selEmpList
        Me.cbEmployees.DisplayMember = "FullName"
        If Me.cbEmployees.Items.Count > 0 Then
            Me.cbEmployees.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Sets -1 so that a later Refresh keeps showing all employees.
    ''' </summary>
    Private Sub btnSelectAllEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAllEmp.Click
        selIndex = -1
        logDrs = EmployeeCardLib.LoadAllLogs()
        DisplayLogList(logDrs, selIndex)
    End Sub

    ''' <summary>
    ''' Reloads only the chosen employee's logs, looked up through the card that belongs to the
    ''' selected staff id.
    ''' </summary>
    Private Sub cbEmployees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEmployees.SelectedIndexChanged
        selIndex = cbEmployees.SelectedIndex
        logDrs = EmployeeCardLib.LoadLogsByCardId(EmployeeLib.GetCardByID(cbEmployees.SelectedValue))
        DisplayLogList(logDrs, CType(cbEmployees.SelectedValue, Integer))
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim newDateStart As Date = dtpFrom.Value.Date
        ' Moves the end to the last second of the To day, so a To day taken at midnight becomes
        ' 23:59:59 of that same day and the whole day is included.
        Dim newDateEnd As Date = dtpTo.Value.Date.AddDays(1).AddSeconds(-1) 'Minus 1 sec

        ' When the From and To days are equal the end is still later than the start, so a one-day
        ' range is accepted; only a To day before the From day is rejected.
        If newDateEnd.CompareTo(newDateStart) >= 0 Then
            dtStartDate = newDateStart
            dtEndDate = newDateEnd

            ' selIndex stays -1 after Select All Employees until an employee is picked again.
            If selIndex = -1 Then
                logDrs = EmployeeCardLib.LoadAllLogs()
            Else
                logDrs = EmployeeCardLib.LoadLogsByCardId(EmployeeLib.GetCardByID(cbEmployees.SelectedValue))
            End If
            DisplayLogList(logDrs, If(selIndex = -1, -1, CType(cbEmployees.SelectedValue, Integer)))
        Else
            MessageBox.Show("From date must be before To date.")
        End If
    End Sub

    ''' <summary>
    ''' Puts the shared range back to today, 00:00:00 through 23:59:59, so the next report opens on
    ''' the current day.
    ''' </summary>
    Private Sub frmAdminReport_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        dtStartDate = Now.Date
        dtEndDate = dtStartDate.AddDays(1).AddSeconds(-1) 'Minus 1 sec
    End Sub

    Private Sub btnPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click
        Dim printDoc As PrintDocument = New PrintDocument
        printDoc.PrinterSettings.Collate = False

        AddHandler printDoc.PrintPage, AddressOf Me.Print_PrintReport
        ' Reset so every print job starts at the first list box line rather than where the last
        ' job stopped.
        printLine = 0
        printDoc.Print()
    End Sub

    ''' <summary>
    ''' This prints the list box lines in order, so the printout matches what is on screen; lines
    ''' that pass the bottom margin go on the next page.
    ''' </summary>
    Protected Sub Print_PrintReport(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
      Handles PrintReportDoc.PrintPage

        ' -- SET VARIABLES
        Dim fnt As Font = New Font("GulimChe", 10, FontStyle.Bold)
        Dim i As Integer

        ' -- SET FONT AND DISPLAY ITEMS
        Dim ypos As Single = 0
        ' Each page starts drawing at the top-left of the page, with ypos advanced one line at a
        ' time by writeline2e.
        Dim xpos As Single = 0

        ' Starts at printLine, so each later PrintPage call resumes where the previous page
        ' stopped.
        For i = printLine To Me.lbMessageBox.Items.Count - 1
            ' Checked before drawing: if the next line would end below the bottom margin, its
            ' index is saved and another page is requested. If every line fits, HasMorePages stays
            ' False and the job ends.
            If ypos + fnt.GetHeight(e.Graphics) > e.MarginBounds.Bottom Then
                printLine = i
                e.HasMorePages = True
                Exit For
            End If
            writeline2e(e.Graphics, CStr(Me.lbMessageBox.Items(i)), fnt, 1, xpos, ypos)
        Next i
        fnt.Dispose()

    End Sub

    ''' <summary>
    ''' Draws one string in black at the given position and moves ypos down by num line heights
    ''' through the ByRef parameter, which is how the caller's position advances.
    ''' </summary>
    Public Sub writeline2e(ByVal e As Graphics, ByVal line As String, _
        ByVal fnt As Font, ByVal num As Integer, ByVal xpos As Single, ByRef ypos As Single)

        e.DrawString(line, fnt, System.Drawing.Brushes.Black, xpos, ypos)
        ypos = ypos + (fnt.GetHeight(e) * num)

    End Sub


End Class
