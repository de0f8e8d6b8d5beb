<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The upgrade, through frmMain as a user drives it, against a database made from the shipped
''' pre-upgrade schema on the local server.
''' </summary>
Public Class UpgradeTests
    Implements IDisposable

    Private ReadOnly db As New PosDatabase("updtest", "DROP DATABASE IF EXISTS jalnotolog;")
    Private ReadOnly form As New frmMain()

    ''' <summary>
    ''' Shows the form before filling it, because Button.PerformClick does nothing on a control that
    ''' cannot be selected, and an unshown form's buttons cannot; then fills the connection fields
    ''' as a user would, naming the same database as the fixture.
    ''' </summary>
    Public Sub New()
        form.Show()
        form.txtserver.Text = "127.0.0.1"
        form.txtuserid.Text = "root"
        form.txtpassword.Text = "PASSWORD_PLACEHOLDER"
        form.txtdatabase.Text = "updtest"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Clicks the OK button and returns the recorded texts in the order they appeared; answers are
    ''' handed to MessageBoxes in order, so Cancel as the first answer reaches the first box that
    ''' asks.
    ''' </summary>
    Private Function Upgrade(ByVal ParamArray answers() As DialogResult) As List(Of String)
        Using boxes As New MessageBoxes(answers)
            form.bnDBOk.PerformClick()
            Return boxes.Texts
        End Using
    End Function

    ''' <summary>
    ''' Returns column names in table order from the first field of SHOW COLUMNS; a schema-qualified
    ''' name such as jalnotolog.jalnotolog works too.
    ''' </summary>
    Private Function Columns(ByVal table As String) As String()
        Return db.Query("show columns from " & table).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
    End Function

    <Fact>
    Public Sub StartOpensTheWindow()
        Assert.True(form.Visible)
        Assert.True(form.bnDBOk.Visible)
    End Sub

    ''' <summary>
    ''' Two messages on each run and unchanged row counts after the second run show that the seed
    ''' inserts only fill tables that are still empty.
    ''' </summary>
    <Fact>
    Public Sub UpgradeRunsTwiceWithoutErrorsAndSeedsOnce()
        Dim texts As List(Of String) = Upgrade()
        Assert.Equal({" Mysql  DB connection Ok.  Click OK to import data from access database. this will erase all data before!", "Data exported successfully!"}, texts)
        Assert.Equal("It is finished", form.lblwait.Text)
        Assert.Contains("SaleAmountTotal", Columns("giftcard"))
        Assert.Contains("todaysIDPrinter", Columns("description"))
        ' The shipped schema has 6 coupon columns, so 15 shows the table was rebuilt.
        Assert.Equal(15, Columns("coupon").Length)
        Assert.Contains("Timstamp", Columns("cashieropeninfo"))
        Assert.Contains("Message", Columns("jalnotolog.jalnotolog"))

        Assert.Equal(2, Upgrade().Count)
        Assert.Equal(24, db.Query("select * from paymenttypeselect").Rows.Count)
        Assert.Equal(1, db.Query("select * from sequence").Rows.Count)
        Assert.Equal(10, db.Query("select * from buffetconfig").Rows.Count)
        Assert.Equal(9, db.Query("select * from managerright").Rows.Count)
    End Sub

    ''' <summary>
    ''' A failed login yields the server error and then a failure notice, with no confirmation
    ''' prompt; Cancel at the prompt yields one text and leaves the schema as shipped.
    ''' </summary>
    <Fact>
    Public Sub WrongPasswordAndCancelLeaveTheDatabase()
        form.txtpassword.Text = "wrong"
        Dim texts As List(Of String) = Upgrade()
        Assert.Contains("Access denied for user 'root'", texts(0))
        Assert.Equal("Mysql DB connection FAILED!", texts(1))

        form.txtpassword.Text = "PASSWORD_PLACEHOLDER"
        Assert.Single(Upgrade(DialogResult.Cancel))
        Assert.Equal(6, Columns("coupon").Length)
        Assert.DoesNotContain("sequence", db.Query("show tables").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    ''' <summary>
    ''' A 7-column coupon with a row survives untouched, and tables that already hold rows get no
    ''' seed rows.
    ''' </summary>
    <Fact>
    Public Sub CouponIsDroppedOnlyBelowSevenColumnsAndSeedsOnlyEmptyTables()
        db.Execute("DROP TABLE coupon; CREATE TABLE coupon (a INT, b INT, c INT, d INT, e INT, f INT, g INT); INSERT INTO coupon VALUES (1,2,3,4,5,6,7);" &
                "CREATE TABLE paymenttypeselect (`name` VARCHAR(12) NOT NULL PRIMARY KEY, `Val` TINYINT(1) NOT NULL DEFAULT 0); INSERT INTO paymenttypeselect VALUES ('Cash', 1);" &
                "CREATE TABLE sequence (id INT NOT NULL); INSERT INTO sequence VALUES (5)")
        Upgrade()
        Assert.Equal(7, Columns("coupon").Length)
        Assert.Equal(1, db.Query("select * from coupon").Rows.Count)
        Assert.Equal(1, db.Query("select * from paymenttypeselect").Rows.Count)
        Assert.Equal(5, CInt(db.Query("select * from sequence").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub UpgradeFromAnOlderSchemaRunsEveryStep()
        ' Drops or alters three pieces of the schema so the upgrade has to recreate the table,
        ' re-add the column and change the column type.
        db.Execute("DROP TABLE coupon; ALTER TABLE description DROP COLUMN AdjustPriceWalkin; ALTER TABLE submenu MODIFY Price2 DECIMAL(10,2)")
        Assert.Equal({" Mysql  DB connection Ok.  Click OK to import data from access database. this will erase all data before!", "Data exported successfully!"}, Upgrade())
        Assert.Equal(15, Columns("coupon").Length)
        ' Skip(17) checks only the tail, so AdjustPriceWalkin must be re-added between
        ' adjustAmount and todaysIDPrint.
        Assert.Equal({"taxrate3", "adjustPrice", "adjustAmount", "AdjustPriceWalkin", "todaysIDPrint", "todaysIDPrinter"}, Columns("description").Skip(17))
        Assert.Equal("double", CStr(db.Query("show columns from submenu like 'Price2'").Rows(0)("Type")))
        Assert.Equal(10, db.Query("select * from buffetconfig").Rows.Count)
    End Sub

    <Fact>
    Public Sub GetDateStrWritesUnpaddedFieldsInQuotes()
        ' Each field is written without zero padding, the 250 ms are dropped, and the result is
        ' wrapped in single quotes ready for SQL.
        Assert.Equal("'2024-3-5 9:7:3'", GetDateStr(New Date(2024, 3, 5, 9, 7, 3, 250)))
    End Sub

    ''' <summary>
    ''' Each row's Name comes from the first SHOW COLUMNS field; on failure a message box is shown
    ''' and the table comes back empty.
    ''' </summary>
    <Fact>
    Public Sub GetStructionInfoKeepsTheFirstColumnAsName()
        Dim conn As IDbConnection = Nothing
        Dim table As DataTable = Nothing
        InitMysqlDB(conn, db.ConnStr)
        GetStructionInfo(conn, "show columns from zipmap", table)
        Assert.Equal({"zipcode", "cityname", "charge"}, table.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))

        Using boxes As New MessageBoxes()
            GetStructionInfo(conn, "show columns from nosuchtable", table)
            Assert.Empty(table.Rows)
            Assert.StartsWith("Failed to get struction information: ", boxes.Texts.Single())
        End Using
        conn.Close()
    End Sub

End Class
