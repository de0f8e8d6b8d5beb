<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The import, through frmMain as a user drives it: an Access source made from source.sql (an
''' SQLite file behind the Access stand-in) copied into a database made from the shipped POS schema.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    ''' <summary>
    ''' Rebuilt for each test, with a customer 999 named old that the import must erase.
    ''' </summary>
    Private ReadOnly db As New PosDatabase("imptest", "INSERT INTO customer (CustomerID, Name) VALUES (999, 'old');")
    ''' <summary>
    ''' A fresh folder per test keeps the source files apart; Dispose deletes it.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "import" & Guid.NewGuid().ToString("N"))
    Private ReadOnly form As New frmMain()

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        ' source.mdb is an SQLite file built from source.sql; broken.mdb is plain text that cannot
        ' open as a database.
        Process.Start("sh", "-c ""sqlite3 '" & folder & "/source.mdb' < '" & AppDomain.CurrentDomain.BaseDirectory & "/source.sql'""").WaitForExit()
        IO.File.WriteAllText(IO.Path.Combine(folder, "broken.mdb"), "not a database")
        form.Show()
        ' The server settings that reach the imptest database built above.
        form.txtserver.Text = "127.0.0.1"
        form.txtuserid.Text = "root"
        form.txtpassword.Text = "PASSWORD_PLACEHOLDER"
        form.txtdatabase.Text = "imptest"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Picks the file in the program's file dialog, gives the password dialog an empty password
    ''' and returns the message the program shows.
    ''' </summary>
    Private Function ChooseDatabase(ByVal file As String) As String
        ' The file dialog gets a bare file name, so the working directory is set to the folder
        ' holding the files.
        Environment.CurrentDirectory = folder
        form.OpenFileDialog1.FileName = file
        Using boxes As New MessageBoxes()
            ' The password dialog has a bnDBOk button; any other dialog that opens is answered
            ' with its Open button.
            boxes.OnForm = Sub(dialog)
                               Dim accept As Control = dialog.Controls.Find("bnDBOk", True).FirstOrDefault()
                               If accept Is Nothing Then accept = AllControls(dialog).First(Function(c) TypeOf c Is Button AndAlso c.Text = "Open")
                               CType(accept, Button).PerformClick()
                           End Sub
            form.chooseDatabase.PerformClick()
            ' Exactly one message is expected for each choice.
            Return boxes.Texts.Single()
        End Using
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Flattens the control tree depth first, each control before its children.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' The answers go, in order, to the boxes that OK raises; any further box gets OK.
    ''' </summary>
    Private Function Import(ByVal ParamArray answers() As DialogResult) As List(Of String)
        Using boxes As New MessageBoxes(answers)
            form.bnDBOk.PerformClick()
            Return boxes.Texts
        End Using
    End Function

    <Fact>
    Public Sub StartOpensTheWindowAndExitClosesIt()
        Assert.True(form.chooseDatabase.Visible)
        ' Cancel closes and disposes the main window.
        form.bnDBCancel.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ChoosingTheSourceConnectsOrSaysItFailed()
        Assert.Equal("Access DB connection Ok.", ChooseDatabase("source.mdb"))
        ' A file that does not open gives the failure message.
        Assert.Equal("Access DB connection failed , Please Confirm password is connrect", ChooseDatabase("broken.mdb"))
    End Sub

    <Fact>
    Public Sub ImportRefillsEveryTableFromTheSource()
        ChooseDatabase("source.mdb")
        ' A wrong server password first: the source stays chosen for the next OK.
        form.txtpassword.Text = "wrong"
        ' The wrong password fails against the server, and the source stays chosen for the next
        ' OK.
        Import()
        form.txtpassword.Text = "PASSWORD_PLACEHOLDER"
        ' A locale with a decimal comma, as on many of the machines the tool runs on.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' Two boxes: the confirmation, answered OK since no answer was given, then the success
            ' message.
            Assert.Equal({" Mysql  DB connection Ok.  Click OK to import data from access database. this will erase all data before!", "Data exported successfully!"}, Import())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' The value is stored as 2.5 even though the import ran under a comma culture.
        Assert.Equal(2.5, CDbl(db.Query("select disvalue from coupon").Rows(0)(0)))

        Dim source As IDbConnection = Nothing
        InitDB(source, "Driver={Microsoft Access Driver (*.mdb)};DBQ=" & folder & "/source.mdb;")
        ' Every table declared in source.sql must have rows in the source and the same count after
        ' import; the table name is put on both sides so a mismatch shows which table.
        For Each table As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "source.sql")), "CREATE TABLE ""(\w+)""")
            Dim rows As DataTable = Nothing
            TableFill(source, "select * from " & table.Groups(1).Value, rows)
            Assert.NotEqual(0, rows.Rows.Count)
            Assert.Equal(table.Groups(1).Value & " " & rows.Rows.Count, table.Groups(1).Value & " " & db.Query("select * from " & table.Groups(1).Value).Rows.Count)
        Next
        source.Close()

        Dim boss As DataRow = db.Query("select * from employee where staffID = 0").Rows(0)
        ' A backslash and an apostrophe survive, and the date keeps its seconds.
        Assert.Equal("a\b'c", boss("comments"))
        Assert.Equal("", boss("Lname"))
        Assert.Equal(#3/5/2024 9:07:03 AM#, Convert.ToDateTime(boss("StartDate")))
        Dim ann As DataRow = db.Query("select * from employee where staffID = 7").Rows(0)
        ' Empty phone and password and a Gender of False are expected, with no StartDate.
        Assert.Equal({"", "", "False"}, {CStr(ann("phone")), CStr(ann("password")), CStr(ann("Gender"))})
        Assert.Equal(DBNull.Value, ann("StartDate"))

        Dim combo As DataRow = db.Query("select * from comboinfo").Rows(0)
        ' A quote in a key value and a zero ID are copied as they are.
        Assert.Equal({"1", "M'1", "0"}, {CStr(combo("ID")), CStr(combo("MenuID")), CStr(combo("SectionId"))})
        Assert.Equal("12 Back\Slash St", db.Query("select Street from customer where CustomerID = 1").Rows(0)(0))
        ' Backslashes in street and description text are kept.
        Assert.Equal("Hot \ fresh", db.Query("select ItemDesc from submenu").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub NoSourceWrongPasswordAndCancelChangeNothing()
        ChooseDatabase("source.mdb")
        ' Choosing a broken file after a good one leaves no usable source, so OK stops at the
        ' connection message.
        ChooseDatabase("broken.mdb")
        Assert.Equal({"Access DB connection failed , Please Confirm password is connrect"}, Import())
        ChooseDatabase("source.mdb")
        form.txtpassword.Text = "wrong"
        Dim texts As List(Of String) = Import()
        ' A wrong server password gives the server's own error, then the failure message.
        Assert.Contains("Access denied for user 'root'", texts(0))
        Assert.Equal("Mysql DB connection FAILED!", texts(1))

        form.txtpassword.Text = "PASSWORD_PLACEHOLDER"
        ' Cancel at the confirmation leaves only that box and the old customer untouched.
        Assert.Single(Import(DialogResult.Cancel))
        Assert.Equal("old", db.Query("select Name from customer").Rows.Cast(Of DataRow).Single()(0))
    End Sub

    <Fact>
    Public Sub GetDateStrWritesUnpaddedFieldsInQuotes()
        ' Month, day, hour, minute and second are written without leading zeros.
        Assert.Equal("'2024-3-5 9:7:3'", GetDateStr(New Date(2024, 3, 5, 9, 7, 3)))
    End Sub

End Class
