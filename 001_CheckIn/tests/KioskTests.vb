<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The kiosk's jobs, through frmCheckIn as the program starts it, against a Jalnoto.mdb made from
''' the shipped schema beside the program.
''' </summary>
Public Class KioskTests
    Implements IDisposable

    ''' <summary>
    ''' The kiosk a test started, if any; Dispose disposes it.
    ''' </summary>
    Private kiosk As frmCheckIn

    Public Sub New()
        ' Each test gets a fresh database with card 1001 for staff 0.
        MakeJalnoto()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If kiosk IsNot Nothing Then kiosk.Dispose()
    End Sub

    Private Function StartKiosk() As frmCheckIn
        kiosk = New frmCheckIn()
        kiosk.Show()
        ' DoEvents lets the messages queued by Show run, so the form's start-up work is done
        ' before the test inspects it.
        Application.DoEvents()
        Return kiosk
    End Function

    Private Function Swipe(ByVal card As String) As String
        ' The card ID is wrapped in % and ?, and setting Text alone starts the swipe handling; the
        ' resulting message is read from item 0.
        kiosk.txbEntry.Text = "%" & card & "?"
        Return CStr(kiosk.lbMessageBox.Items(0))
    End Function

    <Fact>
    Public Sub StartLoadsTheDatabaseAndWithoutItFails()
        StartKiosk()
        ' Start enables the swipe timer and loads the employees and cards.
        Assert.True(kiosk.TimerSwipe.Enabled)
        Assert.Equal("Super User", employeeList.Find(0).FullName)
        Assert.NotNull(CheckCardId("1001"))

        ' With the database file gone, isDataBaseValid reports False.
        IO.File.Delete(DbFile)
        Assert.False(isDataBaseValid())
    End Sub

    <Fact>
    Public Sub SwipeChecksInThenOut()
        StartKiosk()
        ' A locale that writes the day before the month.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Using boxes As New MessageBoxes()
                ' Under de-DE the check-in must still succeed and show no message box.
                Assert.EndsWith("Card: 1001  Action: CHECK IN Successful!", Swipe("1001"))
                Assert.Empty(boxes.Texts)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim card As DataRow = Query("select * from EmployeeCard").Rows(0)
        Dim visit As DataRow = Query("select * from EmployeeLog").Rows(0)
        Assert.True(CBool(card("ischeckedin")))
        ' The card points at its open visit through lastactionid, and the visit has today's intime
        ' and no outtime.
        Assert.Equal(visit("ID"), card("lastactionid"))
        Assert.Equal(Today, CDate(visit("intime")).Date)
        Assert.Equal(DBNull.Value, visit("outtime"))

        Assert.EndsWith("Card: 1001  Action: CHECK OUT Successful!", Swipe("1001"))
        card = Query("select * from EmployeeCard").Rows(0)
        visit = Query("select * from EmployeeLog").Rows(0)
        Assert.False(CBool(card("ischeckedin")))
        ' Checking out clears the flag, sets lastactionid to -1 and fills in the outtime.
        Assert.Equal(-1, CInt(card("lastactionid")))
        Assert.True(CDate(visit("outtime")) >= CDate(visit("intime")))
    End Sub

    <Fact>
    Public Sub UnknownCardIsRefusedAndAFailedVisitIsNoCheckIn()
        StartKiosk()
        Assert.EndsWith(" - Card ID: 9999 Error: invalid card.", Swipe("9999"))
        ' An unknown card writes no visit.
        Assert.Equal(0, Query("select * from EmployeeLog").Rows.Count)

        ' This trigger makes every EmployeeLog insert fail with disk full, so the check-in fails
        ' and the error reaches a box.
        Execute("create trigger nolog before insert on EmployeeLog begin select raise(abort, 'disk full'); end")
        Using boxes As New MessageBoxes()
            Assert.EndsWith("Card: 1001  Action: CHECK IN Failed.", Swipe("1001"))
            Assert.Contains("disk full", boxes.Texts(0))
        End Using
        Dim card As DataRow = Query("select * from EmployeeCard").Rows(0)
        ' The card stays checked out with no lastactionid, so a failed visit leaves the card as it
        ' was.
        Assert.Equal({False, True}, {CBool(card("ischeckedin")), IsDBNull(card("lastactionid"))})
    End Sub

    <Fact>
    Public Sub ClearMinimizeRestoreAndExit()
        StartKiosk()
        Swipe("9999")
        kiosk.btnClearLog.PerformClick()
        ' Clear leaves only the swipe prompt.
        Assert.Equal(New Object() {"To check in or check out, swipe your card now."}, kiosk.lbMessageBox.Items.Cast(Of Object).ToArray())

        kiosk.btnMinimize.PerformClick()
        Assert.False(kiosk.Visible)
        ' The tray icon's click handler is private, so it is invoked by reflection; it shows the
        ' form again in the normal state.
        kiosk.GetType().GetMethod("nIcon_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kiosk, {Nothing, EventArgs.Empty})
        Assert.True(kiosk.Visible)
        Assert.Equal(FormWindowState.Normal, kiosk.WindowState)

        kiosk.btnClose.PerformClick()
        ' Close disposes the kiosk.
        Assert.True(kiosk.IsDisposed)
    End Sub

End Class
