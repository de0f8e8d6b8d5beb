Imports System.Collections.Generic

''' <summary>
''' The admin side: the keypad, the panel's card jobs, the report and its printout, the new-employee
''' form, through the program's own forms against a Jalnoto.mdb made from the shipped schema.
''' </summary>
Public Class AdminTests
    Implements IDisposable

    ''' <summary>
    ''' Every form made through Open is kept here so that Dispose can dispose it after the test,
    ''' whether the test passed or failed.
    ''' </summary>
    Private ReadOnly forms As New List(Of Form)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh database: staff 5 with
    ''' role 1 and staff 6 with role 0 are added, the program's in-memory tables are reloaded so
    ''' they include them, and any admin login left over is undone.
    ''' </summary>
    Public Sub New()
        MakeJalnoto()
        Execute("insert into Employee (staffID, Fname, Lname, Password, role) values (5, 'Ann', 'Lee', 'ab', 1)")
        Execute("insert into Employee (staffID, Fname, Lname, Password, role) values (6, 'Bob', 'Ray', 'cd', 0)")
        LoadTables()
        DoLogout()
    End Sub

    ''' <summary>
    ''' Forms are disposed first, then the logout resets the shared login state so the next test
    ''' starts logged out.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In forms
            f.Dispose()
        Next
        DoLogout()
    End Sub

    Private Function Open(Of T As {Form, New})() As T
        ' The form is recorded before Show, so it is still disposed if showing it throws.
        Dim f As New T()
        forms.Add(f)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' The keypad's and the new-employee form's controls are not public.
    ''' </summary>
    Private Shared Function Part(ByVal form As Form, ByVal name As String) As Control
        ' Looks the control up as a non-public instance property with exactly this name; if no
        ' such property exists, GetProperty returns Nothing and the call throws
        ' NullReferenceException.
        Return CType(form.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Control)
    End Function

    ''' <summary>
    ''' Each key is a button name suffix: keys 9, 9, Enter click btn9, btn9 and btnEnter in that
    ''' order.
    ''' </summary>
    Private Shared Sub Press(ByVal login As frmlogin, ByVal ParamArray keys() As String)
        For Each k As String In keys
            CType(Part(login, "btn" & k), Button).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Runs the action once the modal dialog that the next call opens is up.
    ''' </summary>
    Private Shared Sub WhenShown(ByVal action As Action)
        ' A Windows Forms timer ticks through the message loop, and a modal dialog runs its own
        ' loop, so the tick arrives while the dialog opened by the caller's next, blocking call is
        ' up.
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  ' Stopping first makes the action run once, even when it opens a
                                  ' further modal dialog whose loop would pump more ticks.
                                  poll.Stop()
                                  action()
                              End Sub
        poll.Start()
    End Sub

    <Fact>
    Public Sub KeypadChecksThePasswordAndRole()
        Dim login As frmlogin = Open(Of frmlogin)()
        Press(login, "Enter")
        Assert.Equal("Password cannot be empty!", login.lblMessageForPassword.Text)
        ' 99 is no employee's password.
        Press(login, "9", "9", "Enter")
        Assert.Equal("Invalid Password!", login.lblMessageForPassword.Text)
        ' getlogin runs on a worker thread with a five-second limit, so a call that blocks fails
        ' the test instead of hanging it; with the invalid entry still in place it gives -1.
        Dim check As Task(Of Integer) = Task.Run(Function() login.getlogin())
        Assert.True(check.Wait(5000))
        Assert.Equal(-1, check.Result)
        ' Clear empties the entry before 1234 is typed, and that entry is expected to give role 0
        ' and staff 0.
        Press(login, "Clear", "1", "2", "3", "4", "Enter")
        Assert.Equal({0, 0}, {login.role, login.WaiterID})

        ' DoLogin shows the keypad modally and blocks, so the keys are queued beforehand; A and B
        ' reach staff 5, whose role is 1, and that login is refused without setting isLogin.
        WhenShown(Sub() Press(frmlogin._frmlogin, "A", "B", "Enter"))
        Assert.False(DoLogin())
        Assert.False(isLogin)
        ' Cancel also makes DoLogin return False.
        WhenShown(Sub() CType(Part(frmlogin._frmlogin, "bncancel"), Button).PerformClick())
        Assert.False(DoLogin())
        WhenShown(Sub() Press(frmlogin._frmlogin, "1", "2", "3", "4", "Enter"))
        Assert.True(DoLogin())
        ' A successful DoLogin copies the keypad's role and staff ID into the shared admin
        ' globals.
        Assert.Equal({0, 0}, {adminRole, adminID})
    End Sub

    <Fact>
    Public Sub KioskIsEnabledAgainAfterAnAdminLogin()
        Dim kiosk As frmCheckIn = Open(Of frmCheckIn)()
        ' The outer action runs in the keypad and queues the inner one before pressing Enter,
        ' because a successful login opens frmAdmin modally and Enter does not return until it
        ' closes; the inner action clicks btnClose.
        WhenShown(Sub()
                      WhenShown(Sub() Application.OpenForms.OfType(Of frmAdmin).Single().btnClose.PerformClick())
                      Press(frmlogin._frmlogin, "1", "2", "3", "4", "Enter")
                  End Sub)
        kiosk.btnAdminLogin.PerformClick()
        ' After a successful login and then a failed one, the kiosk must be enabled again.
        Assert.True(kiosk.Enabled)
        WhenShown(Sub() Press(frmlogin._frmlogin, "A", "B", "Enter"))
        kiosk.btnAdminLogin.PerformClick()
        Assert.True(kiosk.Enabled)
    End Sub

    <Fact>
    Public Sub GetLoginRoleGivesTheStaffIdOfRoleZeroOnly()
        ' getloginrole gives the staff ID only for a role 0 employee: staff 6 gives 6, while staff
        ' 5 with role 1 and a cancelled keypad both give -1.
        WhenShown(Sub() Press(frmlogin._frmlogin, "C", "D", "Enter"))
        Assert.Equal(6, frmlogin.getloginrole())
        WhenShown(Sub() Press(frmlogin._frmlogin, "A", "B", "Enter"))
        Assert.Equal(-1, frmlogin.getloginrole())
        WhenShown(Sub() CType(Part(frmlogin._frmlogin, "bncancel"), Button).PerformClick())
        Assert.Equal(-1, frmlogin.getloginrole())
    End Sub

    <Fact>
    Public Sub RegisterNewCard()
        Dim admin As frmAdmin = Open(Of frmAdmin)()
        admin.btnRegisterNew.PerformClick()
        ' The register panel fills the wage box, so it is emptied to get both messages.
        admin.txbWage.Text = ""
        Using boxes As New MessageBoxes()
            admin.btnDoRegister.PerformClick()
            ' Both problems come in one box, each message ending in vbCr, card ID before wage.
            Assert.Equal("Card ID cannot be empty." & vbCr & "Wage cannot be empty." & vbCr, boxes.Texts.Single())
        End Using
        admin.txbWage.Text = "10"
        ' Card 1001 is the one MakeJalnoto gives staff 0.
        admin.txbCardID.Text = "1001"
        admin.btnDoRegister.PerformClick()
        Assert.Equal("Card is already registered", admin.lbMessage.Text)
        admin.txbCardID.Text = "2002"
        ' A fresh card ID for staff 0, who already has card 1001, is refused.
        admin.cbAllEmployeeList.SelectedValue = 0
        admin.btnDoRegister.PerformClick()
        Assert.Equal("Employee has already been registered!", admin.lbMessage.Text)
        admin.cbAllEmployeeList.SelectedValue = 5
        admin.btnDoRegister.PerformClick()
        Assert.Equal("Card registered successfully!", admin.lbMessage.Text)
        Dim card As DataRow = Query("select * from EmployeeCard where cardID = '2002'").Rows(0)
        ' Both fields go through CDbl so the check does not depend on the column types the
        ' database returns.
        Assert.Equal({5.0, 10.0}, {CDbl(card("staffID")), CDbl(card("wage"))})
    End Sub

    <Fact>
    Public Sub UpdateRewritesTheCard()
        Dim admin As frmAdmin = Open(Of frmAdmin)()
        ' Selecting staff 0 picks card 1001, the only card so far, for editing.
        admin.cbEmployees.SelectedValue = 0
        admin.tbEditCardID.Text = "3003"
        admin.cbAllEditEmployeeList.SelectedValue = 5
        admin.tbWage.Text = "20"
        admin.btnUpdate.PerformClick()
        Assert.Equal("Account updated successfully!", admin.lbMessage.Text)
        ' Single shows that the card row was rewritten in place, not added.
        Dim card As DataRow = Query("select * from EmployeeCard").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"3003", "5", "20"}, {CStr(card("cardID")), CStr(card("staffID")), CStr(card("wage"))})

        ' A second card 1001 for staff 0 gives the update a clash to find.
        Execute("insert into EmployeeCard values ('1001', 0, NULL, 12.5, 0)")
        LoadTables()
        admin.tbEditCardID.Text = "1001"
        admin.btnUpdate.PerformClick()
        Assert.Equal("Card is already registered", admin.lbMessage.Text)
        ' And binds tighter than or, so this counts the unchanged 1001 row and the unchanged 3003
        ' row: the refused update wrote nothing.
        Assert.Equal(2, Query("select * from EmployeeCard where cardID = '1001' and staffID = 0 or cardID = '3003' and staffID = 5").Rows.Count)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCardAndItsLogsAfterYes()
        Execute("insert into EmployeeLog (cardID, intime, outtime) values ('1001', '2026-01-05 09:00:00.000', '2026-01-05 17:00:00.000')")
        LoadTables()
        Dim admin As frmAdmin = Open(Of frmAdmin)()
        ' The No answer must leave the card in place.
        Using boxes As New MessageBoxes(DialogResult.No)
            admin.btnDelete.PerformClick()
            Assert.Equal("Account 1001 will be deleted. Are you sure? (Yes/No)", boxes.Texts.Single())
        End Using
        Assert.Equal(1, Query("select * from EmployeeCard").Rows.Count)
        Using boxes As New MessageBoxes(DialogResult.Yes)
            admin.btnDelete.PerformClick()
        End Using
        Assert.Equal("Account deleted successfully!", admin.lbMessage.Text)
        Assert.Equal(0, Query("select * from EmployeeCard").Rows.Count)
        ' Yes removes the card and its log rows as well.
        Assert.Equal(0, Query("select * from EmployeeLog").Rows.Count)
    End Sub

    ''' <summary>
    ''' Two closed visits of 1:30:40 and 2:40:30 and an open one: 4 Hrs 11 Mins 10 Secs at $12.50.
    ''' </summary>
    Private Shared Sub AddVisits()
        ' First closed visit, 1:30:40.
        Execute("insert into EmployeeLog (cardID, intime, outtime) values ('1001', '2026-01-05 09:00:00.000', '2026-01-05 10:30:40.000')")
        ' Second closed visit, 2:40:30; with the first, 4:11:10.
        Execute("insert into EmployeeLog (cardID, intime, outtime) values ('1001', '2026-01-06 09:00:00.000', '2026-01-06 11:40:30.000')")
        ' This visit has no outtime and adds nothing to the totals the tests expect.
        Execute("insert into EmployeeLog (cardID, intime) values ('1001', '2026-01-07 09:00:00.000')")
        LoadTables()
    End Sub

    Private Function OpenReport() As frmAdminReport
        Dim report As frmAdminReport = Open(Of frmAdminReport)()
        ' The range covers all of January 2026, so all three visits fall inside it.
        report.dtpFrom.Value = #1/1/2026#
        report.dtpTo.Value = #1/31/2026#
        report.btnRefresh.PerformClick()
        Return report
    End Function

    <Fact>
    Public Sub ReportSumsClosedVisitsOverTheRange()
        AddVisits()
        ' Report lines are padded to column widths, so they are trimmed before comparing.
        Dim lines() As String = OpenReport().lbMessageBox.Items.Cast(Of String).Select(Function(l) l.TrimEnd()).ToArray()
        Assert.Equal({"CARD ID: 1001", "EMPLOYEE NAME: Super User", "STATUS: CHECKED OUT", "WAGE: $12.50"}, lines.Take(4))
        Assert.Contains("TOTAL HOURS: 4 Hrs 11 Mins 10 Secs", lines)
        ' 4:11:10 is 15070 seconds, about 4.1861 hours; at $12.50 that is 52.326, shown as $52.33.
        Assert.Contains("TOTAL PAY: $52.33", lines)
        ' IN and OUT lines are counted together; the three visits are expected to give six.
        Assert.Equal(6, lines.Count(Function(l) l.StartsWith("     IN: ") Or l.StartsWith("     >  OUT:")))
    End Sub

    <Fact>
    Public Sub ReportCountsAVisitStartingAtTheRangeStartInAnyLocale()
        ' A visit starting at the first instant of the From date.
        Execute("insert into EmployeeLog (cardID, intime, outtime) values ('1001', '2026-01-01 00:00:00.000', '2026-01-01 01:00:00.000')")
        LoadTables()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes the day before the month, and the visit must still count; the old culture
        ' is restored in Finally for the tests that follow.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Contains("TOTAL HOURS: 1 Hrs 0 Mins 0 Secs", OpenReport().lbMessageBox.Items.Cast(Of String).Select(Function(l) l.TrimEnd()))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub ReportForAllEmployeesAndTheDateCheck()
        AddVisits()
        ' A second card, for staff 5 at $10, with one hour of work: $10.00 pay.
        Execute("insert into EmployeeCard values ('2002', 5, NULL, 10, 0)")
        Execute("insert into EmployeeLog (cardID, intime, outtime) values ('2002', '2026-01-05 09:00:00.000', '2026-01-05 10:00:00.000')")
        LoadTables()
        Dim report As frmAdminReport = OpenReport()
        ' One block per card, 1001 then 2002, each with its own totals.
        report.btnSelectAllEmp.PerformClick()
        Dim lines() As String = report.lbMessageBox.Items.Cast(Of String).Select(Function(l) l.TrimEnd()).ToArray()
        Assert.Equal({"TOTAL HOURS: 4 Hrs 11 Mins 10 Secs", "TOTAL HOURS: 1 Hrs 0 Mins 0 Secs"}, lines.Where(Function(l) l.StartsWith("TOTAL HOURS")))
        Assert.Equal({"TOTAL PAY: $52.33", "TOTAL PAY: $10.00"}, lines.Where(Function(l) l.StartsWith("TOTAL PAY")))

        ' From 6 January, only the 2:40:30 visit of card 1001 is left, and card 2002's visit on
        ' the 5th drops out, yet its block still appears with zero totals.
        report.dtpFrom.Value = #1/6/2026#
        report.btnRefresh.PerformClick()
        Assert.Equal({"TOTAL HOURS: 2 Hrs 40 Mins 30 Secs", "TOTAL HOURS: 0 Hrs 0 Mins 0 Secs"}, report.lbMessageBox.Items.Cast(Of String).Select(Function(l) l.TrimEnd()).Where(Function(l) l.StartsWith("TOTAL HOURS")))

        report.dtpFrom.Value = #2/1/2026#
        ' A From date after To is refused with a box, and dtStartDate keeps the last accepted From
        ' date, 6 January.
        Using boxes As New MessageBoxes()
            report.btnRefresh.PerformClick()
            Assert.Equal("From date must be before To date.", boxes.Texts.Single())
        End Using
        Assert.Equal(#1/6/2026#, dtStartDate)

        ' With no cards the report has no lines at all.
        Execute("delete from EmployeeCard")
        LoadTables()
        Assert.Empty(OpenReport().lbMessageBox.Items)
    End Sub

    <Fact>
    Public Sub PrintReportWritesThePdfOnAsManyPagesAsItNeeds()
        ' SQLite's recursive CTE makes 40 one-hour visits for card 1001, 40 hours in all, enough
        ' lines to need a second page.
        Execute("with recursive n(i) as (select 1 union all select i + 1 from n where i < 40) insert into EmployeeLog (cardID, intime, outtime) select '1001', '2026-01-05 09:00:00.000', '2026-01-05 10:00:00.000' from n")
        LoadTables()
        ' The printout lands under $HOME/PDF; the file count taken before printing is how the new
        ' file is spotted.
        Dim pdfDir As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim before As Integer = If(IO.Directory.Exists(pdfDir), IO.Directory.GetFiles(pdfDir).Length, 0)
        Dim report As frmAdminReport = OpenReport()
        report.btnPrintReport.PerformClick()
        Dim waited As Stopwatch = Stopwatch.StartNew()
        ' Waits up to 30 seconds, checking every 200 ms, for a new file to appear.
        While (Not IO.Directory.Exists(pdfDir) OrElse IO.Directory.GetFiles(pdfDir).Length = before) And waited.ElapsedMilliseconds < 30000
            Threading.Thread.Sleep(200)
        End While
        ' A short pause lets writing finish before the newest file is read.
        Threading.Thread.Sleep(500)
        Dim pdf As String = IO.Directory.GetFiles(pdfDir).OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last()
        ' pdftotext with - as its output writes the text to standard output.
        Dim text As Process = Process.Start(New ProcessStartInfo("pdftotext", "'" & pdf & "' -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim printed As String = text.StandardOutput.ReadToEnd()
        Assert.Contains("EMPLOYEE NAME: Super User", printed)
        Assert.Contains("TOTAL HOURS: 40 Hrs 0 Mins 0 Secs", printed)
        ' pdftotext ends each page with a form feed, so two form feeds mean two pages.
        Assert.Equal(2, printed.Count(Function(c) c = ControlChars.FormFeed))
    End Sub

    <Fact>
    Public Sub NewEmployeeIsOfferedToRegisterNewAndCloseLogsOut()
        Dim admin As frmAdmin = Open(Of frmAdmin)()
        Dim form As frmAdminNewEmp = Nothing
        ' The new-employee form opens modally from btnNewEmployee, so its steps run from the
        ' timer: an apostrophe in the last name, a register with password 77, two registers with
        ' no password, then Cancel.
        WhenShown(Sub()
                      form = CType(Application.OpenForms.Cast(Of Form).Single(Function(f) TypeOf f Is frmAdminNewEmp), frmAdminNewEmp)
                      Part(form, "txFname").Text = "Cy"
                      Part(form, "txLname").Text = "O'Neil"
                      Part(form, "txPassword").Text = "77"
                      CType(Part(form, "btnDoRegister"), Button).PerformClick()
                      Part(form, "txPassword").Text = ""
                      CType(Part(form, "btnDoRegister"), Button).PerformClick()
                      CType(Part(form, "btnDoRegister"), Button).PerformClick()
                      CType(Part(form, "btnCancel"), Button).PerformClick()
                  End Sub)
        admin.btnNewEmployee.PerformClick()
        ' Three role 1 rows are expected, because the form stays open and each click adds a row; a
        ' null password reads as empty.
        Assert.Equal({"77", "", ""}, Query("select * from Employee where Lname = 'O''Neil' and role = 1").Rows.Cast(Of DataRow).Select(Function(r) If(IsDBNull(r("Password")), "", CStr(r("Password")))))
        ' Opening the register panel reloads its employee list, which now offers the new employee.
        admin.btnRegisterNew.PerformClick()
        Assert.Contains("Cy O'Neil", admin.cbAllEmployeeList.Items.Cast(Of Employee).Select(Function(e) e.FullName))

        ' isLogin is set so that the logout done by Close can be seen.
        isLogin = True
        admin.btnClose.PerformClick()
        Assert.Equal({False, True}, {isLogin, admin.IsDisposed})
    End Sub

    <Fact>
    Public Sub NonSuperuserAdminSeesOnlyOtherRoles()
        Execute("insert into EmployeeCard values ('2002', 5, NULL, 10, 0)")
        Execute("insert into EmployeeCard values ('3003', 6, NULL, 10, 0)")
        LoadTables()
        Dim seen As New EmployeeCollection
        ' Acts as admin staff 6 with role 0.
        isLogin = True
        adminRole = 0
        adminID = 6
        LoadRegisteredEmployees(seen)
        ' Only staff 5 is listed: neither the admin's own card nor staff 0's.
        Assert.Equal({5}, seen.Cast(Of Employee).Select(Function(e) e.staffID))
        adminID = 0
        ' The same collection holds exactly three after this load, so each load replaces the list
        ' rather than adding to it; admin 0 sees every registered card.
        LoadRegisteredEmployees(seen)
        Assert.Equal({0, 5, 6}, seen.Cast(Of Employee).Select(Function(e) e.staffID))
    End Sub

End Class
