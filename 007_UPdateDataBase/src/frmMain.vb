' Brings an existing MySQL database's schema and seed data up to date, driven entirely from the OK
' button. bnDBOk_Click opens the shared field conn from the form's text boxes, and every later
' method issues its statements on that one connection. The click handler then runs CreateNewTable,
' UpdateTable, InsertRecord and CreateLogDatabase in that order. Most Update methods follow one
' pattern: read the table's column list with GetStructionInfo, search it with DataTable.Select on
' a name column, and send an ALTER through UpdateMySqlDB only when the column is absent, so a
' second run changes nothing. The order matters because tables must exist before they are altered
' or seeded, and columns used in an AFTER clause must already be present.
Option Strict Off
Option Explicit On

Partial Public Class frmMain

    Public conString As String = ""
    Private MySqlConStr As String = ""
    Dim conn As IDbConnection
    Dim MySqlconn As IDbConnection

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for dialogs and the
    ''' clipboard. Main is the entry point, and the process ends when the form closes.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Runs the message loop on the default instance of the form and returns only after that
        ' form closes.
        Application.Run(My.Forms.frmMain)
    End Sub

    ''' <summary>
    ''' InitializeComponent has to run here, because the text boxes, buttons and lblwait that the
    ''' handlers use are created only after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closing the form ends Application.Run in Main, which ends the program without touching the
    ''' database.
    ''' </summary>
    Private Sub bnDBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDBCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the whole upgrade synchronously on the UI thread, so the form does not respond until
    ''' every step is done. The Me.Refresh calls in the helper methods are the only thing that
    ''' repaints the status label in the meantime.
    ''' </summary>
    Private Sub bnDBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDBOk.Click
        ' Builds a fresh connection string from the four text boxes on every click. Pooling is
        ' turned off, the connect timeout is 10 seconds, and the socket protocol and port 3306 are
        ' fixed. The password is placed into the string as typed.
        MySqlConStr = String.Format("server={0};user id={1}; password={2}; database={3}; pooling=false;Connection Timeout=10;Protocol=socket;Port=3306;", txtserver.Text, txtuserid.Text, txtpassword.Text, txtdatabase.Text)

        ' InitMysqlDB receives the field conn and is expected to leave it open, because every
        ' helper below reads conn rather than a connection of its own. Whatever it returns decides
        ' between the upgrade and the failure message.
        If (InitMysqlDB(conn, MySqlConStr)) Then
            If MessageBox.Show(" Mysql  DB connection Ok.  Click OK to import data from access database. this will erase all data before!", _
                                     "Export to Database", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then

                Try
                    Dim cmd As String
                    Dim dt As DataTable

                    ' Lists the column names of the coupon table in the currently selected schema.
                    ' The row count is used as a measure of which layout of the table is present.
                    cmd = "select column_name from information_schema.columns where table_schema = database() and table_name = 'coupon'"

                    dt = New DataTable
                    ' dt starts as a new, empty table here, so a query that returns nothing leaves
                    ' Rows.Count at 0 and skips the drop.
                    GetStructionInfo(conn, cmd, dt)

                    ' An empty result means no coupon table, which CreateNewTable makes. The coupon
                    ' definition in AssignValue has 15 columns, so a table built by this tool is
                    ' never dropped on a later run.
                    If dt.Rows.Count > 0 And dt.Rows.Count < 7 Then
                        ' Dropping the table takes it out of the Show Tables result, so
                        ' CreateNewTable, which runs next, recreates coupon with its full
                        ' definition. For example, a coupon table with 5 columns is dropped here
                        ' and rebuilt with 15, and any data it held is lost.
                        cmd = "drop table coupon;"

                        UpdateMySqlDB(conn, cmd)
                    End If
                    ' Must come first: UpdateTable alters tables such as cashpayout, suborders and
                    ' vipcard, and InsertRecord fills paymenttypeselect and sequence, all of which
                    ' CreateNewTable makes when they are missing.
                    CreateNewTable()
                    ' Adds and changes columns on the existing tables. Several of these changes
                    ' use AFTER clauses whose anchor columns are created only by earlier calls
                    ' inside UpdateTable.
                    UpdateTable()
                    ' Seeding runs after the schema work, so it can rely on the tables that
                    ' CreateNewTable guarantees.
                    InsertRecord()
                    ' Runs last, so a failure in any earlier step goes to the Catch below and the
                    ' log database is not created on that run.
                    CreateLogDatabase()

                    MessageBox.Show("Data exported successfully!")

                    lblwait.Text = "It is finished"
                    lblwait.Visible = True
                    Me.Refresh()

                Catch ex As Exception

                    ' Statements that ran before the exception are not undone here, so a failed
                    ' run can leave the schema partly upgraded. Because each step checks for its
                    ' column before adding it, running the tool again resumes the work.
                    MessageBox.Show("There are errors when data be exported .")
                    lblwait.Text = "It is failed"
                    lblwait.Visible = True
                    Me.Refresh()
                End Try

            End If
        Else
            MessageBox.Show("Mysql DB connection FAILED!")

        End If
        ' Runs on both branches, so the connection is released whether the upgrade succeeded,
        ' failed or was cancelled in the message box.
        conn.Close()

    End Sub

    ''' <summary>
    ''' Seeds two tables only when they are empty, so rows that already exist are never duplicated
    ''' or overwritten.
    ''' </summary>
    Public Sub InsertRecord()
        Dim strmysql As String
        Dim dt As DataTable

        lblwait.Text = "It is updating table's  data, Please Wait..."
        lblwait.Visible = True
        Me.Refresh()

        ' MySqlTableFill is given dt while it is still unassigned and is expected to return the
        ' filled table through that argument, since dt.Rows is read right after.
        strmysql = "select * from paymenttypeselect"
        MySqlTableFill(conn, strmysql, dt)

        ' The whole default list goes in with one multi-row INSERT. If even one row is already in
        ' the table, nothing is added, including names missing from that table.
        If dt.Rows.Count = 0 Then
            ' The names are the primary key of paymenttypeselect as CreateNewTable defines it, so
            ' each name may appear once. Val holds 0 or 1 for each name.
            strmysql = "INSERT INTO `paymenttypeselect` (`name`,`Val`) VALUES ('Acct',0), ('AE',1), ('Atm',1), ('carte',0), ('Cash',1), ('Check',0), ('com',0), ('Diner',0), ('Dis',1), ('Gift',1), ('Mast',1), ('OpenAcct',0), ('OpenAE',0), ('OpenAtm',0), ('OpenCarte',0), ('OpenCash',1), ('OpenCheck',0), ('OpenCom',0), ('OpenDiner',0), ('OpenDis',0), ('OpenGift',0), ('OpenMast',0), ('OpenVisa',0),('Visa',1);"
            UpdateMySqlDB(conn, strmysql)
        End If

        strmysql = "select * from sequence"
        MySqlTableFill(conn, strmysql, dt)

        ' sequence as CreateNewTable defines it has a single id column and no key. Inserting one
        ' row with 0 gives the table a starting row only when it has none.
        If dt.Rows.Count = 0 Then
            strmysql = "INSERT INTO sequence (Id) VALUES(0)"
            UpdateMySqlDB(conn, strmysql)
        End If

    End Sub


    ''' <summary>
    ''' Creates a separate database with a single log table, but only when the server does not
    ''' already list that database.
    ''' </summary>
    Public Sub CreateLogDatabase()

        Dim dt As DataTable = Nothing
        Dim drs() As DataRow
        Dim sqlstr As String
        Dim sqlawr As String

        ' SHOW DATABASES lists every schema the connected account can see, so the existence check
        ' depends on that account's privileges.
        sqlstr = "Show Databases"

        lblwait.Text = "It is Creating New Databases , Please be Waiting"
        lblwait.Visible = True
        Me.Refresh()

        GetStructionInfo(conn, sqlstr, dt)

        ' The filter expects the table from GetStructionInfo to expose the result under a column
        ' called name, the same column every Select in this class relies on.
        drs = dt.Select("name='jalnotolog'")

        ' The CREATE DATABASE and the CREATE TABLE share this one check. If the database exists
        ' but its table does not, the table is not created.
        If drs.Length = 0 Then
            sqlawr = " CREATE DATABASE `jalnotolog` ;"
            UpdateMySqlDB(conn, sqlawr)

            ' The table name is qualified with its database, so it is created there even though
            ' conn stays on the upgrade database. Id auto-increments and Date takes the insert
            ' time by default.
            sqlawr = " CREATE TABLE  `jalnotolog`.`jalnotolog` (`Id` int(20) NOT NULL auto_increment,  `Date` timestamp NOT NULL default CURRENT_TIMESTAMP,`Thread` varchar(255) character set latin1 default NULL,`Level` varchar(50) character set latin1 default NULL,`Logger` varchar(255) character set latin1 default NULL,`Message` varchar(4000) character set latin1 default NULL,`Exception` varchar(2000) character set latin1 default NULL,PRIMARY KEY  (`Id`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub


    ''' <summary>
    ''' Creates each table from AssignValue that Show Tables does not list, and leaves every
    ''' existing table as it is, even when its columns differ from the definition.
    ''' </summary>
    Public Sub CreateNewTable()

        Dim structinfo() As TableStruct

        ' AssignValue pairs a table name with its CREATE TABLE statement at the same index, and
        ' this loop relies on that pairing.
        structinfo = AssignValue()

        Dim dt As DataTable = Nothing
        Dim drs() As DataRow
        Dim sqlstr As String

        sqlstr = "Show Tables"

        lblwait.Text = "It is Creating New tables , Please be Waiting"
        lblwait.Visible = True
        Me.Refresh()

        ' A single Show Tables call at the start serves every check in the loop, so tables created
        ' inside the loop are not looked up again.
        GetStructionInfo(conn, sqlstr, dt)

        ' DataTable.Select compares strings without regard to case by default. That is why the
        ' entry written as cashierOpenInfo still matches the table listed as cashieropeninfo and
        ' is not created a second time.
        For id As Integer = 0 To structinfo.Length - 1
            ' The name is placed into the filter expression as it is. A name containing a quote
            ' would break the expression.
            drs = dt.Select("name='" & structinfo(id).name & "'")
            If drs.Length = 0 Then
                UpdateMySqlDB(conn, structinfo(id).content)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Calls each schema step in a fixed order. Within the calls, the AFTER anchors and the data
    ''' fixes depend on what earlier calls have already done.
    ''' </summary>
    Public Sub UpdateTable()

        lblwait.Text = "It is updating table's  struct, Please Wait..."
        lblwait.Visible = True
        Me.Refresh()

        ' Each of these reads its own column list at the time it is called, so it sees the changes
        ' made by the steps before it.
        updateComboInfo()
        UpdateCustomer()
        UpdateDescription()
        UpdateEmpolyeeLog()
        UpdateGiftCard()
        UpdateGiftCardLog()
        UpdateInvoice()
        UpdateMenuCatagory()
        ' Runs before UpdateSubMenu, so order lines pointing at a missing menu item are moved to
        ' id 999999 before UpdateSubMenu clears the fields of that row.
        UpdateOrderDetails()
        UpdateOrderNtable()
        UpdateOrders()
        UpdateSubOrders()
        UpdateQuickSp()

        UpdatePhoneInfo()
        updateTableSetting()
        UpdateSpecialdetails()

        UpdateCredittransInfo()
        UpdateCreditgifttrans()
        UpdatecashPayout()
        ' Must run before UpdateAdjustPrice, which adds adjustPrice AFTER IsAccounted, a column
        ' that this call creates when it is missing.
        UpdateSubMenu()
        UPdateSection()
        UpdateSpecial()
        UpdateSpecialCat()

        UpdateEmployee1()

        ' Runs after UpdateDescription, as the comment on the after variable there assumes, and
        ' after UpdateSubMenu, whose IsAccounted column it uses as an anchor.
        UpdateAdjustPrice()
        UpdateTipConfirm()


        ' Placed after UpdateAdjustPrice, so orgPrice1 and orgPrice2 exist by the time their types
        ' are checked and changed.
        updateDoubleIssue()
        updateVipcard()
        UpdateCreditinfo()
        UpdateManageRightinfo()

        UpdateBuffetConfig()
    End Sub


    ''' <summary>
    ''' Converts three price columns of submenu to DOUBLE whenever at least one of them has some
    ''' other type.
    ''' </summary>
    Sub updateDoubleIssue()

        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        ' The WHERE clause keeps only columns whose type is not double. A price column appears in
        ' this list only when it still needs to be converted.
        sqlstr = "show columns from submenu where Type <> 'double'"
        GetStructionInfo(conn, sqlstr, dt)
        ' Example: if Price2 is decimal(19,4) and both orgPrice columns are already double, one
        ' row matches and the single ALTER below redefines all three. orgPrice1 and orgPrice2 are
        ' also set to NOT NULL DEFAULT 0.00.
        drco = dt.Select("name in ('Price2', 'orgPrice1', 'orgPrice2')")

        If drco.Length > 0 Then
            sqlawr = "ALTER TABLE `submenu` MODIFY COLUMN `Price2` DOUBLE, MODIFY COLUMN `orgPrice1` DOUBLE NOT NULL DEFAULT 0.00, MODIFY COLUMN `orgPrice2` DOUBLE NOT NULL DEFAULT 0.00;"

            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub

    ''' <summary>
    ''' One check on ShowSeq controls both columns: when ShowSeq is missing, disabled and ShowSeq
    ''' are added together, with disabled placed after p16.
    ''' </summary>
    Sub UpdateSpecial()

        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from special"
        GetStructionInfo(conn, sqlstr, dt)
        ' Selects are case-insensitive, so a column named showseq also counts as present.
        drco = dt.Select("name='ShowSeq'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `special` ADD COLUMN `disabled` TINYINT(1) NOT NULL DEFAULT 0 AFTER `p16`,ADD COLUMN `ShowSeq` INTEGER(10) NOT NULL DEFAULT 100 AFTER `disabled`;"

            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub

    ''' <summary>
    ''' When ShowSeq is missing, the existing disabled column is redefined as NOT NULL DEFAULT 0 in
    ''' the same statement, and ShowSeq is added after it with a default of 100.
    ''' </summary>
    Sub UpdateSpecialCat()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from spcat"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='ShowSeq'")

        If drco.Length = 0 Then
            ' MODIFY works on the disabled column that is already there, so this statement expects
            ' spcat to have a disabled column when ShowSeq is missing.
            sqlawr = "ALTER TABLE `spcat` MODIFY COLUMN `disabled` TINYINT(1) NOT NULL DEFAULT 0,ADD COLUMN `ShowSeq` INTEGER(10) NOT NULL DEFAULT 100 AFTER `disabled`;"

            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub


    ''' <summary>
    ''' Adds ShowSeq after enable with a default of 0, where the other tables use 100.
    ''' </summary>
    Sub UPdateSection()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from sections"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='ShowSeq'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `sections` ADD COLUMN `ShowSeq` INTEGER(10) NOT NULL DEFAULT 0 AFTER `enable`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Adds four columns to submenu, each after checking the column list read once at the start,
    ''' and then resets the fields of the row with id 999999.
    ''' </summary>
    Sub UpdateSubMenu()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from submenu"
        GetStructionInfo(conn, sqlstr, dt)
        ' The search is for lowercase disabled but the column added is Disabled. Because Select
        ' ignores case, the column this method adds is found on the next run and not added again.
        drco = dt.Select("name='disabled'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `submenu` ADD COLUMN `Disabled` TINYINT(1) NOT NULL DEFAULT 0 AFTER `AutoAppend`,ADD COLUMN `ShowSeq` INTEGER(10) NOT NULL DEFAULT 100 AFTER `Disabled`;"
            UpdateMySqlDB(conn, sqlawr)
        End If


        ' dt still holds the list read before the ALTER above, so a column added in this run does
        ' not show up in these later checks. The names they look for are not the ones just added,
        ' so this causes no problem.
        Dim drco1() As DataRow = dt.Select("name='IsAccounted'")

        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `submenu` ADD COLUMN `IsAccounted` TINYINT(1) NOT NULL DEFAULT 0 AFTER `ShowSeq`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco2() As DataRow = dt.Select("name='IsColor'")

        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `submenu` ADD COLUMN `IsColor` TINYINT(1) NOT NULL DEFAULT 0 AFTER `IsAccounted`;"
            UpdateMySqlDB(conn, sqlawr)
        End If


        Dim drco3() As DataRow = dt.Select("name='DishPrintSeq'")

        If drco3.Length = 0 Then
            sqlawr = "ALTER TABLE `submenu`  ADD COLUMN `DishPrintSeq` INT(10) NOT NULL DEFAULT 0 ;  "

            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Runs on every call. It clears the names and zeroes the prices, links and category of
        ' submenu id 999999 if that row exists, and touches nothing when it does not.
        ' UpdateOrderDetails points orphaned order lines at this row.
        sqlawr = "update submenu set endishname='',cndishname='',spcat=0,parentid=0, menucatagoryID=0, Price2=0,Price1=0 ,nextcat=0 where submenuid='999999'"
        UpdateMySqlDB(conn, sqlawr)
    End Sub

    ''' <summary>
    ''' Brings cashpayout to the layout CreateNewTable uses, which already has Void and CashierID.
    ''' For such tables both checks find their columns and nothing runs.
    ''' </summary>
    Sub UpdatecashPayout()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from cashpayout"
        GetStructionInfo(conn, sqlstr, dt)
        ' Example: a table with neither column gets Void and CashierID in one ALTER. A table that
        ' has Void but no CashierID goes to the Else branch and gets only CashierID.
        drco = dt.Select("name='void'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `cashpayout` ADD COLUMN `Void` TINYINT(1) NOT NULL DEFAULT 0 AFTER `Amount`,ADD COLUMN `CashierID` INTEGER(10) AFTER `Void`;"
            UpdateMySqlDB(conn, sqlawr)
        Else
            ' Only reached when void was found, so the AFTER `Void` anchor here is sure to exist.
            Dim drco1() As DataRow = dt.Select("name='CashierID'")

            If drco1.Length = 0 Then
                sqlawr = "ALTER TABLE `cashpayout` ADD COLUMN `CashierID` INTEGER(10) AFTER `Void`;"
                UpdateMySqlDB(conn, sqlawr)
            End If
        End If


    End Sub


    ''' <summary>
    ''' When disabled is missing, three columns are added in a chain: disabled, then ShowSeq after
    ''' it, then PrintSeq after ShowSeq, with ShowSeq and PrintSeq defaulting to 100.
    ''' </summary>
    Sub UpdateQuickSp()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from quickspecial"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='disabled'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `quickspecial` ADD COLUMN `disabled` TINYINT(1) NOT NULL DEFAULT 0 AFTER `specialid`, ADD COLUMN `ShowSeq` INTEGER(10) NOT NULL DEFAULT 100 AFTER `disabled`,ADD COLUMN `PrintSeq` INTEGER(10) UNSIGNED NOT NULL DEFAULT 100 AFTER `ShowSeq`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Tables created by CreateNewTable already have TerminalID, so this ALTER runs only on older
    ''' tables that lack it.
    ''' </summary>
    Sub UpdateCreditgifttrans()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from creditgifttrans"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='TerminalID'")

        ' The anchor PostTranCode has to exist. In the CreateNewTable layout it sits just before
        ' TerminalID.
        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `creditgifttrans` ADD COLUMN `TerminalID` VARCHAR(15) NOT NULL DEFAULT '' AFTER `PostTranCode`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Same check and column as UpdateCreditgifttrans, applied to credittransinfo.
    ''' </summary>
    Sub UpdateCredittransInfo()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from credittransinfo"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='TerminalID'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `credittransinfo` ADD COLUMN `TerminalID` VARCHAR(15) NOT NULL DEFAULT '' AFTER `PostTranCode`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Runs all three statements on every call. Nulls are replaced first so that the ALTER to NOT
    ''' NULL meets only real values.
    ''' </summary>
    Sub UpdateSpecialdetails()
        Dim sqlupdate As String

        ' Without this step and the next one, the MODIFY to NOT NULL would meet null rows in
        ' subfee and item, which a strict server mode rejects.
        sqlupdate = "update specialdetails set subfee=0.0 where subfee is null"
        UpdateMySqlDB(conn, sqlupdate)

        sqlupdate = "update specialdetails set item=1 where item is null"
        UpdateMySqlDB(conn, sqlupdate)

        ' subfee becomes DECIMAL(19,4) with a default of 0 and item becomes INT with a default of
        ' 1, the same values used above to fill the nulls.
        sqlupdate = " ALTER TABLE `specialdetails` MODIFY COLUMN `subfee` DECIMAL(19,4) NOT NULL DEFAULT 0.0000,MODIFY COLUMN `item` INT(10) NOT NULL DEFAULT 1; "
        UpdateMySqlDB(conn, sqlupdate)
    End Sub

    ''' <summary>
    ''' Redefines CallTime as TIMESTAMP on every run, with no check, so a table that already has
    ''' this type receives the same definition again.
    ''' </summary>
    Sub UpdatePhoneInfo()
        Dim sqlupdate As String

        sqlupdate = "ALTER TABLE `phoneinfo` MODIFY COLUMN `CallTime` TIMESTAMP;"
        UpdateMySqlDB(conn, sqlupdate)
    End Sub
    ''' <summary>
    ''' When NumPerson is missing, five layout columns are added in one chain after size: NumPerson,
    ''' Width, Height, FigureType and Fontsize.
    ''' </summary>
    Sub updateTableSetting()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from tablesetting"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='NumPerson'")

        ' Width and Height have no default and allow null. The other three are NOT NULL with
        ' defaults of 1, 0 and 9.0.
        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `tablesetting` ADD COLUMN `NumPerson` SMALLINT(5) NOT NULL DEFAULT 1 AFTER `size`,ADD COLUMN `Width` INTEGER(10) AFTER `NumPerson`,ADD COLUMN `Height` INTEGER(10) AFTER `Width`,ADD COLUMN `FigureType` SMALLINT(5) NOT NULL DEFAULT 0 AFTER `Height`,ADD COLUMN `Fontsize` FLOAT(5,2) NOT NULL DEFAULT 9.0 AFTER `FigureType`; "
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Sets ID to an auto-increment INT on every call. Only the ALTER string is sent to the
    ''' database.
    ''' </summary>
    Sub updateComboInfo()
        Dim sqlstr As Object
        Dim sqlawr As Object
        sqlstr = "show columns from comboinfo"
        sqlawr = "ALTER TABLE `comboinfo` MODIFY COLUMN `ID` INT(10) NOT NULL AUTO_INCREMENT;"
        UpdateMySqlDB(conn, sqlawr)
    End Sub

    ''' <summary>
    ''' The ExpireTime check and the CustomerID change are independent. The second ALTER runs on
    ''' every call.
    ''' </summary>
    Public Sub updateVipcard()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from vipcard"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='ExpireTime'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE vipcard ADD COLUMN `ExpireTime` TIMESTAMP NOT NULL default '1980-01-01' AFTER `RateCnName`"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Turns CustomerID, which CreateNewTable makes as an int, into a utf8 VARCHAR(25) that
        ' defaults to 0. Existing numeric values are kept as their text form.
        sqlawr = "ALTER TABLE `vipcard` MODIFY COLUMN `CustomerID` VARCHAR(25) CHARACTER SET utf8 COLLATE utf8_general_ci NOT NULL DEFAULT 0;"
        UpdateMySqlDB(conn, sqlawr)
    End Sub

    ''' <summary>
    ''' Every step works on dt as read at the start. Columns added during this call are not in that
    ''' list, which is why each step adds something the others do not look for.
    ''' </summary>
    Public Sub UpdateCustomer()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from customer"
        ' comments2 has to exist before the unconditional MODIFY below and before type, which is
        ' added AFTER comments2, so this step comes first.
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='comments2'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `customer` ADD COLUMN `comments2` VARCHAR(50) AFTER `comments`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Runs on every call and resets both comment columns to utf8 VARCHAR(50) that allow null.
        ' It relies on comments2 existing by this point.
        sqlawr = "ALTER TABLE `customer` MODIFY COLUMN `comments` VARCHAR(50) CHARACTER SET utf8 COLLATE utf8_general_ci DEFAULT NULL,MODIFY COLUMN `comments2` VARCHAR(50) CHARACTER SET utf8 COLLATE utf8_general_ci DEFAULT NULL;"
        UpdateMySqlDB(conn, sqlawr)

        ' Drops the phone1 index and adds it back as a plain index on every run. If phone1 was
        ' unique before, duplicates are allowed afterwards.
        sqlstr = "ALTER TABLE customer DROP INDEX phone1,ADD INDEX phone1(phone1)"
        UpdateMySqlDB(conn, sqlstr)

        Dim drco1() As DataRow = dt.Select("name='type'")

        If drco1.Length = 0 Then
            ' Existing rows take the default Z when the column is added. The update that follows
            ' also turns any empty type into Z.
            sqlstr = "ALTER TABLE customer ADD COLUMN type VARCHAR(45) NOT NULL DEFAULT 'Z' AFTER comments2"
            UpdateMySqlDB(conn, sqlstr)

            sqlawr = "update customer set type='Z' where type=''"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' currnumber goes AFTER comments, so it lands between comments and comments2. It gets its
        ' own index, named currnumber like the column.
        Dim drco2() As DataRow = dt.Select("name='currnumber'")

        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `customer` ADD COLUMN `currnumber` VARCHAR(100) AFTER `comments`;"
            UpdateMySqlDB(conn, sqlawr)

            sqlstr = "ALTER TABLE customer ADD INDEX currnumber(currnumber)"
            UpdateMySqlDB(conn, sqlstr)
        End If

    End Sub

    ''' <summary>
    ''' The character set change to specialtext, specialtext2 and ComboSeparator uses latin1, while
    ''' the tax and printer columns are added only when missing.
    ''' </summary>
    Public Sub UpdateDescription()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        ' Runs on every call, before the column list is read, so the list below already reflects
        ' this change.
        sqlawr = "ALTER TABLE `description` MODIFY COLUMN `specialtext` VARCHAR(300) CHARACTER SET latin1 COLLATE latin1_swedish_ci,MODIFY COLUMN `specialtext2` VARCHAR(300) CHARACTER SET latin1 COLLATE latin1_swedish_ci;"
        UpdateMySqlDB(conn, sqlawr)

        sqlstr = "show columns from description"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='taxrate1'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `description` ADD COLUMN `taxrate1` DOUBLE NOT NULL DEFAULT 0.0 AFTER `MaxNumber`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco1() As DataRow = dt.Select("name='taxrate2'")

        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `description` ADD COLUMN `taxrate2` DOUBLE NOT NULL DEFAULT 0.0 AFTER `taxrate1`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco2() As DataRow = dt.Select("name='taxrate3'")

        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `description` ADD COLUMN `taxrate3` DOUBLE NOT NULL DEFAULT 0.0 AFTER `taxrate2`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Unlike the checks above it, this one changes the column only when it is present, because
        ' there is nothing to add.
        Dim drco3() As DataRow = dt.Select("name='ComboSeparator'")

        If drco3.Length > 0 Then
            sqlawr = "ALTER TABLE `description` MODIFY COLUMN `ComboSeparator` VARCHAR(300) CHARACTER SET latin1 COLLATE latin1_swedish_ci;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Before UpdateAdjustPrice adds AdjustPriceWalkin after taxrate3, these go after taxrate3, so
        ' they end up after AdjustPriceWalkin either way.
        Dim after As String = If(dt.Select("name='AdjustPriceWalkin'").Length = 0, "taxrate3", "AdjustPriceWalkin")
        ' Both columns use the same anchor, so the one added second goes directly after it. On a
        ' table missing both, the result is anchor, todaysIDPrint, todaysIDPrinter.
        Dim drco4() As DataRow = dt.Select("name='todaysIDPrinter'")
        If drco4.Length = 0 Then
            sqlawr = "ALTER TABLE description ADD COLUMN todaysIDPrinter INT(10) default 0 AFTER " & after & ";"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco5() As DataRow = dt.Select("name='todaysIDPrint'")
        If drco5.Length = 0 Then
            sqlawr = "ALTER TABLE description ADD COLUMN todaysIDPrint BOOLEAN NOT NULL DEFAULT false AFTER " & after & ";"
            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub

    ''' <summary>
    ''' Makes staffID an auto-increment column. UpdateEmployee1 defines the same column as NOT NULL
    ''' DEFAULT 0 without auto-increment, so whichever of the two runs last decides the result.
    ''' </summary>
    Public Sub UpdateEmployee()
        Dim sqlawr As String

        sqlawr = "ALTER TABLE `employee` MODIFY COLUMN `staffID` INT(10) NOT NULL AUTO_INCREMENT ;"
        UpdateMySqlDB(conn, sqlawr)

    End Sub

    ''' <summary>
    ''' Called from UpdateTable. It leaves staffID as a plain INT with a default of 0, so new rows
    ''' need an explicit staffID to avoid duplicate zeros.
    ''' </summary>
    Sub UpdateEmployee1()
        Dim sqlawr As String

        sqlawr = "ALTER TABLE `employee` MODIFY COLUMN `staffID` INT(10) NOT NULL DEFAULT 0;"
        UpdateMySqlDB(conn, sqlawr)

    End Sub

    ''' <summary>
    ''' Sets employeelog.ID to an auto-increment INT on every run, with no check.
    ''' </summary>
    Public Sub UpdateEmpolyeeLog()
        Dim sqlawr As String

        sqlawr = "ALTER TABLE `employeelog` MODIFY COLUMN `ID` INT(10) NOT NULL AUTO_INCREMENT;"
        UpdateMySqlDB(conn, sqlawr)
    End Sub

    ''' <summary>
    ''' Renames three amount columns and drops three others in one statement, gated on
    ''' SaleAmountTotal being absent. After one successful run the check finds SaleAmountTotal and
    ''' the statement is not sent again.
    ''' </summary>
    Public Sub UpdateGiftCard()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from Giftcard"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='SaleAmountTotal'")

        If drco.Length = 0 Then
            ' CHANGE COLUMN keeps the existing values under the new names. The data in ExTime,
            ' PayMethod and CreditNo is lost when those columns are dropped.
            sqlawr = "ALTER TABLE `giftcard` CHANGE COLUMN `CardAmount` `SaleAmountTotal` DOUBLE NOT NULL DEFAULT 0, CHANGE COLUMN `DisAmount` `DisAmountTotal` DOUBLE NOT NULL DEFAULT 0,CHANGE COLUMN `Amount` `AmountTotal` DOUBLE NOT NULL DEFAULT 0,DROP COLUMN `ExTime`,DROP COLUMN `PayMethod`,DROP COLUMN `CreditNo`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' The CreateNewTable layout of giftcardlog already has DisAmount and CashierID, so a table
    ''' created in this run goes to the Else branch, finds CashierID and changes nothing.
    ''' </summary>
    Public Sub UpdateGiftCardLog()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from Giftcardlog"
        GetStructionInfo(conn, sqlstr, dt)
        ' Example: an older table without DisAmount gets nine columns at once, InvoiceID through
        ' CashierID. Only InvoiceID, which has no AFTER, goes to the end, and each of the others
        ' follows the one before it.
        drco = dt.Select("name='DisAmount'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `giftcardlog` ADD COLUMN `InvoiceID` INT(12),ADD COLUMN `Disamount` DOUBLE NOT NULL DEFAULT 0 AFTER `InvoiceID`,ADD COLUMN `Amount` DOUBLE NOT NULL DEFAULT 0 AFTER `Disamount`,ADD COLUMN `PaymentMethod` VARCHAR(20) AFTER `Amount`,ADD COLUMN `CreditTransID` INTEGER(12) AFTER `PaymentMethod`,ADD COLUMN `CheckNo` VARCHAR(20) AFTER `CreditTransID`,ADD COLUMN `comments` VARCHAR(20) AFTER `CheckNo`,ADD COLUMN `void` TINYINT(1) UNSIGNED NOT NULL DEFAULT 0 AFTER `comments`,ADD COLUMN `CashierID` INTEGER(10) UNSIGNED AFTER `void`;"
            UpdateMySqlDB(conn, sqlawr)
        Else
            ' Covers tables that have the amount columns but predate CashierID. Void is expected
            ' to exist as the anchor.
            Dim drco1() As DataRow = dt.Select("name='CashierID'")

            If drco1.Length = 0 Then
                sqlawr = "ALTER TABLE `giftcardlog` ADD COLUMN `CashierID` INTEGER(10) AFTER `Void`;"
                UpdateMySqlDB(conn, sqlawr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' SubOrderID is added only when missing, with a default of one space. UpdateTipConfirm later
    ''' uses it as an anchor.
    ''' </summary>
    Public Sub UpdateInvoice()
        Dim sqlstr As String
        Dim sqlawr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from invoice"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='SubOrderID'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `invoice`  ADD COLUMN `SubOrderID` VARCHAR(1) NOT NULL DEFAULT ' ' AFTER `voidflag`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Runs on every call and redefines Amount and Tip as DECIMAL(19,4) NOT NULL, and paytime
        ' as TIMESTAMP.
        sqlawr = "aLTER TABLE `invoice` MODIFY COLUMN `Amount` DECIMAL(19,4) NOT NULL DEFAULT 0.0,MODIFY COLUMN `Tip` DECIMAL(19,4) NOT NULL DEFAULT 0.0,MODIFY COLUMN `paytime` TIMESTAMP;"
        UpdateMySqlDB(conn, sqlawr)
    End Sub

    ''' <summary>
    ''' Each added column is placed after the one before it (SubMenuRows, TaxType, AlsoPrintAlone,
    ''' StartTime, EndTime), so the checks have to stay in this order for each anchor to exist when
    ''' it is used.
    ''' </summary>
    Public Sub UpdateMenuCatagory()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from menucatagory"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='SubMenuRows'")

        ' SubMenuRows is placed after ShowSeq and allows null. The later columns default to 0,
        ' except EndTime, which defaults to 24.
        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `menucatagory` ADD COLUMN `SubMenuRows` INTEGER(10) AFTER `ShowSeq`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco01() As DataRow = dt.Select("name='TaxType'")

        If drco01.Length = 0 Then
            sqlawr = "ALTER TABLE `menucatagory` ADD COLUMN `TaxType` INTEGER(10) NOT NULL DEFAULT 0 AFTER `SubMenuRows`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco1() As DataRow = dt.Select("name='AlsoPrintAlone'")

        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `menucatagory` ADD COLUMN `AlsoPrintAlone`TINYINT(1) NOT NULL DEFAULT 0 AFTER `TaxType`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco2() As DataRow = dt.Select("name='StartTime'")
        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `menucatagory` ADD COLUMN `StartTime` INTEGER(10) NOT NULL DEFAULT 0  AFTER `AlsoPrintAlone`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco3() As DataRow = dt.Select("name='EndTime'")
        If drco3.Length = 0 Then
            sqlawr = "ALTER TABLE `menucatagory` ADD COLUMN `EndTime` INTEGER(10) NOT NULL DEFAULT 24  AFTER `StartTime`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub

    ''' <summary>
    ''' The type change runs before the column list is read, and the four flag columns go without
    ''' AFTER, so they are appended at the end of the table.
    ''' </summary>
    Public Sub UpdateOrderDetails()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        ' Runs on every call. It fixes the defaults of the money and flag columns and makes dishID
        ' a VARCHAR(50) that defaults to '0'.
        sqlawr = "ALTER TABLE `orderdetails` MODIFY COLUMN `Fee` DOUBLE NOT NULL DEFAULT 0.0,MODIFY COLUMN `dishprice` DOUBLE NOT NULL DEFAULT 0.0,MODIFY COLUMN `finished` TINYINT(1) NOT NULL DEFAULT 0,MODIFY COLUMN `deleted` TINYINT(1) NOT NULL DEFAULT 0,MODIFY COLUMN `taxable` TINYINT(1) NOT NULL DEFAULT 1,MODIFY COLUMN `freedish` TINYINT(1) NOT NULL DEFAULT 0, MODIFY COLUMN `dishID` VARCHAR(50) NOT NULL DEFAULT '0'; "
        UpdateMySqlDB(conn, sqlawr)

        sqlstr = "show columns from orderdetails"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='IsAccounted'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `orderdetails` ADD COLUMN `IsAccounted` TINYINT(1) NOT NULL DEFAULT 0  ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco1() As DataRow = dt.Select("name='IsColor'")

        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `orderdetails` ADD COLUMN `IsColor` TINYINT(1) NOT NULL DEFAULT 0 ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco2() As DataRow = dt.Select("name='IsSendAll'")

        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `orderdetails` ADD COLUMN `IsSendAll` TINYINT(1) NOT NULL DEFAULT 0  ; "
            UpdateMySqlDB(conn, sqlawr)
        End If


        Dim drco3() As DataRow = dt.Select("name='IsPaid'")

        If drco3.Length = 0 Then
            sqlawr = "ALTER TABLE `orderdetails`  ADD COLUMN `IsPaid` TINYINT(1) NOT NULL DEFAULT 0 ;  "

            UpdateMySqlDB(conn, sqlawr)
        End If

        ' Any order line whose dishid matches no submenuid is pointed at 999999, which
        ' UpdateSubMenu keeps as the reset placeholder row. A null submenuid in submenu would make
        ' NOT IN match nothing, and then no line would change.
        sqlawr = "update orderdetails set dishid='999999' where dishid not in (select submenuid from submenu)"
        UpdateMySqlDB(conn, sqlawr)
    End Sub

    ''' <summary>
    ''' Adds Status after TbID with a default of 1 when it is missing.
    ''' </summary>
    Public Sub UpdateOrderNtable()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from orderntable"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='Status'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `orderntable` ADD COLUMN `Status` INTEGER(5) NOT NULL DEFAULT 1 AFTER `TbID`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' The CreateNewTable layout of suborders has neither coupon column, so a table created in this
    ''' run gets both here, at the end.
    ''' </summary>
    Public Sub UpdateSubOrders()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from suborders"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='couponTotal'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `suborders` ADD COLUMN `couponTotal` double  NOT NULL DEFAULT 0 ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco1() As DataRow = dt.Select("name='couponCodes'")

        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `suborders` ADD COLUMN `couponCodes` varchar(100)  NOT NULL DEFAULT '' ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub

    ''' <summary>
    ''' Adds or redefines nine columns of orders, all checked against the list read once at the
    ''' start.
    ''' </summary>
    Public Sub UpdateOrders()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from orders"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='Printed'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `Printed` TINYINT(1) UNSIGNED NOT NULL DEFAULT 0 AFTER `CustName`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco1() As DataRow = dt.Select("name='OrderIsVoid'")

        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `OrderIsVoid` TINYINT(1) UNSIGNED NOT NULL DEFAULT 0 AFTER `Printed`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco2() As DataRow = dt.Select("name='BuffetTimeWarned'")

        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `BuffetTimeWarned` TINYINT(1) UNSIGNED AFTER `OrderIsVoid`; "
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco3() As DataRow = dt.Select("name='IsPrintChecked'")

        If drco3.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `IsPrintChecked` TINYINT(1) UNSIGNED NOT NULL DEFAULT 0 ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco4() As DataRow = dt.Select("name='tipRateBeforePay'")

        ' Unlike the add checks, this one fires only when the column exists, and then redefines it
        ' as an unsigned DOUBLE with a default of 0.
        If drco4.Length = 1 Then
            sqlawr = "ALTER TABLE `orders` MODIFY COLUMN `tipRateBeforePay` DOUBLE UNSIGNED NOT NULL DEFAULT 0; "
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco5() As DataRow = dt.Select("name='gratuity'")
        ' gratuity is handled both ways: added when missing, and otherwise redefined on every run
        ' as a NOT NULL double.
        If drco5.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `gratuity` double  NOT NULL DEFAULT 0 ;"
            UpdateMySqlDB(conn, sqlawr)
        Else
            sqlawr = "ALTER TABLE `orders` MODIFY  COLUMN `gratuity` double  NOT NULL DEFAULT 0 ;"
            UpdateMySqlDB(conn, sqlawr)
        End If


        Dim drco6() As DataRow = dt.Select("name='couponTotal'")

        If drco6.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `couponTotal` double  NOT NULL DEFAULT 0 ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco7() As DataRow = dt.Select("name='couponCodes'")

        If drco7.Length = 0 Then
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `couponCodes` varchar(100)  NOT NULL DEFAULT '' ;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco8() As DataRow = dt.Select("name='longTimeFlag'")

        If drco8.Length = 0 Then
            ' Anchored on couponCodes, which the step just above adds when missing, so these two
            ' steps must keep their order.
            sqlawr = "ALTER TABLE `orders` ADD COLUMN `longTimeFlag` TINYINT(1) UNSIGNED NOT NULL DEFAULT 0 AFTER `couponCodes`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub


    ''' <summary>
    ''' Adds the price adjustment columns to submenu and description. It relies on IsAccounted from
    ''' UpdateSubMenu and taxrate3 from UpdateDescription as anchors.
    ''' </summary>
    Public Sub UpdateAdjustPrice()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable
        Dim dt1 As DataTable

        sqlstr = "show columns from submenu"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='adjustPrice'")

        If drco.Length = 0 Then
            ' The column is first added as nullable with a default of 0, which fills existing
            ' rows, and is then made NOT NULL by the MODIFY below.
            sqlawr = "ALTER TABLE `submenu` ADD COLUMN `adjustPrice` TINYINT(1) DEFAULT 0 AFTER `IsAccounted`;"
            UpdateMySqlDB(conn, sqlawr)

            sqlawr = "ALTER TABLE `submenu` MODIFY COLUMN `adjustPrice` TINYINT(1) NOT NULL DEFAULT 0;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' orgPrice1 goes after adjustPrice and orgPrice2 after orgPrice1, so these checks depend
        ' on the step above having run first.
        Dim drco1() As DataRow = dt.Select("name='orgPrice1'")
        If drco1.Length = 0 Then
            sqlawr = "ALTER TABLE `submenu` ADD COLUMN `orgPrice1` DOUBLE NOT NULL DEFAULT 0 AFTER `adjustPrice`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco2() As DataRow = dt.Select("name='orgPrice2'")
        If drco2.Length = 0 Then
            sqlawr = "ALTER TABLE `submenu` ADD COLUMN `orgPrice2` DOUBLE NOT NULL DEFAULT 0 AFTER `orgPrice1`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        ' A second list, dt1, is read for description, while dt still holds the submenu columns.
        sqlstr = "show columns from description"
        GetStructionInfo(conn, sqlstr, dt1)

        Dim drco00() As DataRow = dt1.Select("name='adjustPrice'")

        If drco00.Length = 0 Then
            ' Chained after taxrate3 in the order adjustPrice, adjustAmount, AdjustPriceWalkin,
            ' which matches the anchor that UpdateDescription computes for its printer columns.
            sqlawr = "ALTER TABLE `description` ADD COLUMN `adjustPrice` TINYINT(1) NOT NULL DEFAULT 0 AFTER `taxrate3`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco01() As DataRow = dt1.Select("name='adjustAmount'")
        If drco01.Length = 0 Then
            sqlawr = "ALTER TABLE `description` ADD COLUMN `adjustAmount` DOUBLE NOT NULL DEFAULT 0 AFTER `adjustPrice`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

        Dim drco02() As DataRow = dt1.Select("name='AdjustPriceWalkin'")
        If drco02.Length = 0 Then
            sqlawr = "ALTER TABLE `description` ADD COLUMN `AdjustPriceWalkin` BOOLEAN NOT NULL DEFAULT 0  AFTER `adjustAmount`;"
            UpdateMySqlDB(conn, sqlawr)
        End If

    End Sub

    ''' <summary>
    ''' TipConfirm goes AFTER SubOrderID, which UpdateInvoice adds earlier in UpdateTable. It
    ''' defaults to false, which is stored as 0.
    ''' </summary>
    Public Sub UpdateTipConfirm()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from invoice"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='TipConfirm'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `invoice`  ADD COLUMN `TipConfirm` TINYINT(1) NOT NULL DEFAULT false AFTER `SubOrderID`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Adds CVVDATA after track2 when it is missing. The creditinfo layout in AssignValue names
    ''' that column Track2, which matches because MySQL ignores case in column names.
    ''' </summary>
    Public Sub UpdateCreditinfo()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim drco() As DataRow
        Dim dt As DataTable

        sqlstr = "show columns from creditinfo"
        GetStructionInfo(conn, sqlstr, dt)
        drco = dt.Select("name='CVVDATA'")

        If drco.Length = 0 Then
            sqlawr = "ALTER TABLE `creditinfo` ADD COLUMN `CVVDATA` VARCHAR(45) AFTER `track2`;"
            UpdateMySqlDB(conn, sqlawr)
        End If
    End Sub

    ''' <summary>
    ''' Makes sure each named manager right exists with a fixed Flag and Allowed set to 1. Each name
    ''' is handled in its own Try, so an error on one name skips only that name.
    ''' </summary>
    Public Sub UpdateManageRightinfo()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim dt As DataTable


        Try

            ' Each block reuses dt, and MySqlTableFill replaces its contents with the rows for
            ' this name.
            sqlstr = "select * from managerright where enName = 'Buffet Type'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('Buffet Type','Buffet Type',23,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                ' The update matches on both enName and cnName. A row found by enName whose cnName
                ' differs keeps its old Flag and Allowed, and no new row is inserted for it.
                sqlawr = "update managerright set Flag = 23, Allowed = 1 where enName = 'Buffet Type' and cnName = 'Buffet Type';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        ' The names start with an ampersand, and both the lookup and the insert use them with the
        ' ampersand included.
        Try

            sqlstr = "select * from managerright where enName = '&Table Clear Log'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('&Table Clear Log','&Table Clear Log',27,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 27, Allowed = 1 where enName = '&Table Clear Log' and cnName = '&Table Clear Log';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = '&Backup And Restore'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('&Backup And Restore','&Backup And Restore',24,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 24, Allowed = 1 where enName = '&Backup And Restore' and cnName = '&Backup And Restore';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = '&Cash Drawer  Open Record'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('&Cash Drawer  Open Record','&Cash Drawer  Open Record',25,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 25, Allowed = 1 where enName = '&Cash Drawer  Open Record' and cnName = '&Cash Drawer  Open Record';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = 'Credit Report'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('Credit Report','Credit Report',26,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 26, Allowed = 1 where enName = 'Credit Report' and cnName = 'Credit Report';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = 'Issue Coupon'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('Issue Coupon','Issue Coupon',30,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 30, Allowed = 1 where enName = 'Issue Coupon' and cnName = 'Issue Coupon';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = 'Credit Card Information'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('Credit Card Information','Credit Card Information',29,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 29, Allowed = 1 where enName = 'Credit Card Information' and cnName = 'Credit Card Information';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = 'Issue VIPCard'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('Issue VIPCard','Issue VIPCard',28,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 28, Allowed = 1 where enName = 'Issue VIPCard' and cnName = 'Issue VIPCard';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from managerright where enName = 'Credit Setting'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into managerright (enName, cnName, Flag, Allowed) values ('Credit Setting','Credit Setting',31,1);"
                UpdateMySqlDB(conn, sqlawr)
            Else
                sqlawr = "update managerright set Flag = 31, Allowed = 1 where enName = 'Credit Setting' and cnName = 'Credit Setting';"
                UpdateMySqlDB(conn, sqlawr)

            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds two columns to buffetconfig, stamps the BUFFET_TYPE row, and inserts missing default
    ''' rows. Every step except the beforetype update sits in its own Try with an empty Catch.
    ''' </summary>
    Public Sub UpdateBuffetConfig()
        Dim sqlawr As String
        Dim sqlstr As String

        Dim dt As DataTable

        Try

            ' The column list read here is reused by the next Try to check beforetype, so this Try
            ' has to come first.
            sqlstr = "show columns from buffetconfig"
            GetStructionInfo(conn, sqlstr, dt)

            Dim drco() As DataRow = dt.Select("name='changedate'")

            If drco.Length = 0 Then
                sqlawr = "alter table buffetconfig add changedate datetime;"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            ' Sets changedate on the BUFFET_TYPE row to a fixed timestamp on every run. It relies
            ' on the column added just above.
            sqlawr = "update buffetconfig set changedate='2009-01-09 12:29:41' where name='BUFFET_TYPE';"
            UpdateMySqlDB(conn, sqlawr)

            ' dt still holds the list read before changedate was added, which is enough here
            ' because only beforetype is checked.
            Dim drco() As DataRow = dt.Select("name='beforetype'")

            If drco.Length = 0 Then
                sqlawr = "alter table buffetconfig add beforetype varchar(50);"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try


        ' Not inside a Try, unlike the steps around it. It sets beforetype on the BUFFET_TYPE row
        ' on every run, overwriting any earlier value.
        sqlawr = "update buffetconfig set beforetype='BuffetDefine_Lunch_Weekday' where name='BUFFET_TYPE';"

        UpdateMySqlDB(conn, sqlawr)

        Try

            ' From this block on, dt is replaced by row queries. Each of the remaining checks
            ' inserts its row only when the lookup finds nothing.
            sqlstr = "select * from buffetconfig where name = 'BUFFET_TIME'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name,configvalue, changedate) values ('BUFFET_TIME', 'true', '0000-00-00 00:00:00');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where name = 'DISCOUNT_VALUE'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name, configvalue) values ('DISCOUNT_VALUE', '0');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            ' The eight DISCOUNT_BTN rows are looked up by configkey alone, for keys 1 to 8 with
            ' values 1, 2, 5, 10, 15, 20, 25 and 30. Any existing row with that key, whatever its
            ' name, stops the insert.
            sqlstr = "select * from buffetconfig where configkey = '1'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name, configkey,configvalue) values ('DISCOUNT_BTN', '1' , '1');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '2'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name, configkey,configvalue) values ('DISCOUNT_BTN', '2' , '2');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '3'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name, configkey,configvalue) values ('DISCOUNT_BTN', '3' , '5');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '4'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name,configkey, configvalue) values ('DISCOUNT_BTN', '4' , '10');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '5'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name,configkey, configvalue) values ('DISCOUNT_BTN', '5' , '15');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '6'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name,configkey, configvalue) values ('DISCOUNT_BTN', '6' , '20');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '7'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name,configkey, configvalue) values ('DISCOUNT_BTN', '7' , '25');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

        Try

            sqlstr = "select * from buffetconfig where configkey = '8'"
            MySqlTableFill(conn, sqlstr, dt)

            If dt.Rows.Count = 0 Then
                sqlawr = "insert into buffetconfig (name,configkey, configvalue) values ('DISCOUNT_BTN', '8' , '30');"
                UpdateMySqlDB(conn, sqlawr)
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the list of tables that CreateNewTable makes when they are missing. Entry i holds a
    ''' table's name to look up and its full CREATE TABLE statement.
    ''' </summary>
    Public Function AssignValue() As TableStruct()

        ' A VB bound of 22 makes 23 slots, indexes 0 to 22. Adding a table means raising this
        ' bound and filling both name and content at the new index.
        Dim Structlist(22) As TableStruct

        For j As Integer = 0 To Structlist.Length - 1
            Structlist(j) = New TableStruct
        Next

        ' The name is compared with the Show Tables output without regard to case, while content
        ' holds the CREATE TABLE statement itself. The two must name the same table, or the table
        ' is created on every run and the second attempt fails.
        Structlist(0).name = "cashierOpenInfo"
        Structlist(1).name = "cashpayout"
        Structlist(2).name = "creditgifttrans"
        Structlist(3).name = "creditinfo"
        Structlist(4).name = "credittransinfo"
        Structlist(5).name = "customer_order"
        Structlist(6).name = "debittransinfo"
        Structlist(7).name = "giftcardlog"
        Structlist(8).name = "gifttransinfo"
        Structlist(9).name = "incomesum"
        Structlist(10).name = "paymentinfo"
        Structlist(11).name = "paymenttypeselect"
        Structlist(12).name = "payoutcode"
        Structlist(13).name = "sequence"
        Structlist(14).name = "suborders"
        Structlist(15).name = "tableengaged"
        Structlist(16).name = "tablesettinglog"
        Structlist(17).name = "vipcard"
        Structlist(18).name = "vipcardsetup"
        Structlist(19).name = "cashierloginfo"
        Structlist(20).name = "credittransinfomps"
        Structlist(21).name = "splitinfor"
        Structlist(22).name = "coupon"

        ' Several definitions already include columns that UpdateTable would otherwise add, such
        ' as Void and CashierID in cashpayout and TerminalID in the credit tables. This keeps the
        ' add checks from firing on tables created in the same run.
        Structlist(0).content = "CREATE TABLE  `cashieropeninfo` (  `OrderID` int(10) NOT NULL default '0',  `Timstamp` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,  `WaiterID` int(10) default NULL,  `PaidAmount` DOUBLE NOT NULL default '0.00000',  `ChangeAmount` DOUBLE default NULL,  `CashierID` int(10) default NULL,   PRIMARY KEY  (`OrderID`,`Timstamp`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(1).content = "CREATE TABLE  `cashpayout` (`PayOutID` int(10) NOT NULL default '0',`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP,`CategoryID` int(10) default NULL,`Details` varchar(200) default NULL,`PayTo` varchar(50) default NULL,`WaiterID` int(10) default NULL,`Amount` double NOT NULL default '0',`Void` tinyint(4) NOT NULL default '0',`CashierID` int(10) default NULL,PRIMARY KEY  (`PayOutID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(2).content = "CREATE TABLE  `creditgifttrans` (`ID` int(12) unsigned NOT NULL default '0',`CC_Number` varchar(50) default NULL,`respind` tinyint(1) unsigned default NULL,`AuthCode` varchar(10) default NULL,`Amount` float(9,2) default NULL,`RefNum` varchar(10) default NULL,`AvsResltSect1` varchar(16) default NULL,`AvsResltSect2` varchar(16) default NULL,`AvsResltSect3` varchar(16) default NULL,`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,`CvvRefCode` varchar(1) default NULL,`Batchnum` varchar(6) default NULL,`TranCode` varchar(3) default NULL,`Sequence` int(12) default NULL,`AvsResltCode` varchar(1) default NULL,`TotalAmount` float(9,2) default NULL,`IsPostAuth` tinyint(1) default '0',`IsVoid` tinyint(1) default NULL,`PostAmount` float(9,2) default NULL,`PostRefNum` varchar(10) default NULL,`PostBatchNum` varchar(6) default NULL,`PostTimestamp` datetime default NULL,`PostTranCode` varchar(3) default NULL,`TerminalID` varchar(15) NOT NULL default ' ',PRIMARY KEY  (`ID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(3).content = "CREATE TABLE  `creditinfo` (`FirstName` varchar(15) default NULL,`LastName` varchar(20) default NULL,`Address` varchar(50) default NULL,`City` varchar(20) default NULL,`State` varchar(2) default NULL,`Zip` varchar(10) default NULL,`CC_Type` varchar(20) default NULL,`CC_Number` varchar(50) character set utf8 collate utf8_bin NOT NULL default '',`CC_Exp` varchar(5) default NULL,`CustomerID` int(10) unsigned NOT NULL default '0',`CCLastFor` varchar(4) NOT NULL default '',`Track2` varchar(100) default NULL,PRIMARY KEY  (`CC_Number`) ) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(4).content = "CREATE TABLE  `credittransinfo` (`InvoiceID` int(10) unsigned NOT NULL,`CC_Number` varchar(50) default NULL,`respind` tinyint(1) unsigned default NULL,`AuthCode` varchar(10) default NULL,`Amount` float(9,2) default NULL,`RefNum` varchar(10) default NULL,`AvsResltSect1` varchar(16) default NULL,`AvsResltSect2` varchar(16) default NULL,`AvsResltSect3` varchar(16) default NULL,`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,`CvvRefCode` varchar(1) default NULL,`Batchnum` varchar(6) default NULL,`TranCode` varchar(3) NOT NULL default '',`Sequence` int(12) NOT NULL auto_increment,`AvsResltCode` varchar(1) default NULL,`TotalAmount` float(9,2) default NULL,`IsPostAuth` tinyint(1) NOT NULL default '0',`IsVoid` tinyint(1) NOT NULL default '0',`PostAmount` float(9,2) default NULL,`PostRefNum` varchar(10) default NULL,`PostBatchNum` varchar(6) default NULL,`PostTimestamp` datetime default NULL,`PostTranCode` varchar(3) default NULL,`TerminalID` varchar(15) NOT NULL default ' ',PRIMARY KEY  (`InvoiceID`),KEY `Index_2` (`Sequence`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(5).content = "CREATE TABLE  `customer_order` (`InvoiceID` int(10) unsigned NOT NULL default '0',`FirstName` varchar(15) default NULL,`LastName` varchar(20) default NULL,`Address` varchar(50) default NULL,`City` varchar(20) default NULL,`State` varchar(2) default NULL,`Zip` varchar(10) default NULL,`CC_Type` varchar(20) default NULL,`CC_Number` varchar(100) character set utf8 collate utf8_bin default NULL,`CC_Exp` varchar(5) default NULL,`CustomerID` int(10) unsigned NOT NULL default '0',PRIMARY KEY  (`InvoiceID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(6).content = "CREATE TABLE  `debittransinfo` (`InvoiceID` int(10) NOT NULL default '0',`CC_Number` varchar(50) default NULL,`respind` tinyint(1) default NULL,`AuthCode` varchar(10) NOT NULL default '',`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,`Sequence` int(12) NOT NULL auto_increment,`TransCode` varchar(3) NOT NULL default '',`Amount` float(9,2) default NULL,`PinBlock` varchar(32) default NULL,`CashBackAmount` float(9,2) default NULL,`AccountType` varchar(10) default NULL,PRIMARY KEY  (`InvoiceID`),KEY `Index_2` (`Sequence`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(7).content = "CREATE TABLE  `giftcardlog` (`CardID` varchar(20) NOT NULL default '',`OperateTime` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,`OperateType` varchar(1) default NULL,`CardAmount` double NOT NULL default '0',`Balance` double NOT NULL default '0',`WaiterID` int(10) default NULL,`InvoiceID` int(12) default NULL,`DisAmount` double NOT NULL default '0',`Amount` double NOT NULL default '0',`PaymentMethod` varchar(20) default NULL,`CreditTransID` int(12) default NULL,`CheckNo` varchar(20) default NULL,`comments` varchar(20) default NULL,`Void` tinyint(1) unsigned NOT NULL default '0',`CashierID` int(10) default NULL,KEY `CreditTransID` (`CreditTransID`),KEY `CardID` (`CardID`),KEY `invoiceID` (`InvoiceID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(8).content = "CREATE TABLE  `gifttransinfo` (`InvoiceID` int(11) NOT NULL default '0',`Track2` varchar(40) NOT NULL default '',`respind` tinyint(1) default NULL,`AuthCode` varchar(10) default NULL,`CardBalance` float(9,2) default NULL,`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,`Amount` float(9,2) default NULL,`IsVoid` tinyint(1) default NULL,`Footer1` varchar(24) default NULL,`Footer2` varchar(24) default NULL,`Footer3` varchar(24) default NULL,`TransCode` varchar(3) default NULL,`KeyCode` varchar(2) default NULL,PRIMARY KEY  (`InvoiceID`),KEY `track2` (`Track2`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(9).content = "CREATE TABLE  `incomesum` (`dateperiod` varchar(8) NOT NULL default '',`DeliverySum` DOUBLE default NULL,`DeliveryItems` int(10) default NULL,`DineInSum` DOUBLE default NULL,`DineInItems` int(10) default NULL,`WaitSum` DOUBLE default NULL,`WaitItems` int(10) default NULL,`PickUpSum` DOUBLE default NULL,`PickUpItems` int(10) default NULL,PRIMARY KEY  (`dateperiod`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(10).content = "CREATE TABLE  `paymentinfo` (`OrderID` int(12) NOT NULL default '0',`VisaAmount` DOUBLE NOT NULL default '0.00000',`MastAmount` DOUBLE NOT NULL default '0.00000',`ExpressAmount` DOUBLE NOT NULL default '0.00000',`DiscoverAmount` DOUBLE NOT NULL default '0.00000',`CheckAmount` DOUBLE NOT NULL default '0.00000',`CouponAmount` DOUBLE NOT NULL default '0.00000',`GiftCardAmount` DOUBLE NOT NULL default '0.00000',`CashAmount` DOUBLE NOT NULL default '0.00000',`VisaNo` varchar(18) default NULL,`MastNo` varchar(18) default NULL,`DiscoverNo` varchar(18) default NULL,`ExpressNo` varchar(18) default NULL,`CheckNo` varchar(18) default NULL,`CouponNo` varchar(18) default NULL,`GiftCardNo` varchar(18) default NULL,PRIMARY KEY  (`OrderID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(11).content = "CREATE TABLE  `paymenttypeselect` (`name` varchar(12) NOT NULL default '',`Val` tinyint(1) NOT NULL default '0',PRIMARY KEY  (`name`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(12).content = "CREATE TABLE  `payoutcode` (`CategoryID` int(11) NOT NULL default '0',`enName` varchar(100) default NULL,`cnName` varchar(100) default NULL,PRIMARY KEY  (`CategoryID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        ' The single id column has no key or default. InsertRecord gives it a starting row only
        ' when the table is empty.
        Structlist(13).content = "CREATE TABLE  `sequence` (`id` int(11) NOT NULL) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(14).content = "CREATE TABLE  `suborders` (`OrderID` int(10) NOT NULL default '0',`PayStatus` tinyint(1) NOT NULL default '0',`Subtotal` DOUBLE NOT NULL default '0.00000',`finished` tinyint(1) NOT NULL default '0',`paidamount` DOUBLE NOT NULL default '0.00000',`discount` DOUBLE NOT NULL default '0.00000',`locked` tinyint(1) NOT NULL default '0',`SubOrderID` varchar(1) NOT NULL default '',PRIMARY KEY  (`OrderID`,`SubOrderID`),KEY `finished` (`finished`) ) ENGINE=InnoDB DEFAULT CHARSET=latin1;"
        Structlist(15).content = "CREATE TABLE  `tableengaged` (`ID` int(10) NOT NULL default '0',`CustomerID` int(10) NOT NULL default '0',`PhoneNum` varchar(25) default NULL,`StartTime` datetime default NULL,`EndTime` datetime default NULL,`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP,`NumPerson` int(10) NOT NULL default '1',`TableID` varchar(30) default NULL,`Deposit` float(7,2) NOT NULL default '0.00',`PaymentType` int(10) NOT NULL default '0',PRIMARY KEY  (`ID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(16).content = "CREATE TABLE  `tablesettinglog` (`WaiterID` int(11) NOT NULL default '0',`TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP,`OperateType` varchar(20) NOT NULL default '',`TableID` varchar(50) NOT NULL default '',`OrderID` int(10) NOT NULL default '0',PRIMARY KEY  (`TimStamp`,`TableID`,`OrderID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(17).content = "CREATE TABLE  `vipcard` (`CardNo` varchar(20) NOT NULL default '',`CustomerID` int(10) NOT NULL default '0',`Rate` smallint(5) NOT NULL default '0',`RateEnName` varchar(25) NOT NULL default '',`Percentage` double NOT NULL default '0',`IssueTime` timestamp NOT NULL default CURRENT_TIMESTAMP,`WaiterID` int(10) unsigned NOT NULL default '0',`Void` tinyint(1) NOT NULL default '0',`RateCnName` varchar(25) NOT NULL default '',PRIMARY KEY  (`CardNo`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(18).content = "CREATE TABLE  `vipcardsetup` (`Rate` smallint(5) NOT NULL default '0',`RateEnName` varchar(25) NOT NULL default '',`Percentage` double NOT NULL default '0',`RateCnName` varchar(25) NOT NULL default '',PRIMARY KEY  (`Rate`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(19).content = "CREATE TABLE `cashierloginfo` (`logid` int(11) NOT NULL auto_increment, `invoiceid` int(11) NOT NULL default '0',`orderid` int(11) default NULL,`cashierid` int(11) default NULL,`staffid` int(11) NOT NULL default '0',`logtime` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,`attribute1` varchar(45) default NULL,`attribute2` varchar(45) default NULL,`paymentstatus` tinyint(1) NOT NULL default '0',`roleid` int(11) default NULL,PRIMARY KEY  (`logid`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        Structlist(20).content = "CREATE TABLE  `credittransinfomps` (`InvoiceID` int(10) unsigned NOT NULL default '0',   `AcctNo` varchar(50) default NULL, `ExpDate` varchar(5) default NULL, `CardType` varchar(10) default NULL,   `AmountPurchase` float(9,2) NOT NULL default '0.00',   `AmountAuthorize` float(9,2) NOT NULL default '0.00',   `AmountGratuity` float(9,2) NOT NULL default '0.00',   `AmountTax` float(9,2) NOT NULL default '0.00',   `TimStamp` timestamp NOT NULL default CURRENT_TIMESTAMP on update CURRENT_TIMESTAMP,   `CVVData` varchar(8) default NULL,   `AvsAddress` varchar(45) default NULL,   `AvsZip` varchar(8) default NULL,   `TranCode` varchar(15) NOT NULL default '',   `AuthCode` varchar(15) default NULL,   `AcqRefData` varchar(40) default NULL,   `RecordNo` varchar(10) default NULL,   `OperatorID` int(10) unsigned default NULL,   `IsCaptured` tinyint(1) NOT NULL default '0',   `IsVoid` tinyint(1) default NULL,   `PostTimeStamp` timestamp NOT NULL default '1980-01-01 00:00:00',   `AvsResult` varchar(5) default NULL,   `CVVResult` varchar(5) default NULL,   `RefNo` varchar(15) default NULL,   `Track2` varchar(100) NOT NULL default '',   `IsAdjusting` tinyint(1) NOT NULL default '0',   PRIMARY KEY  (`InvoiceID`) ) ENGINE=InnoDB DEFAULT CHARSET=utf8; "
        Structlist(21).content = "CREATE TABLE `splitinfor` (`orderID` int(10) NOT NULL default '0',`NewID` int(10) NOT NULL default '0', PRIMARY KEY  (`orderID`,`NewID`)) ENGINE=InnoDB DEFAULT CHARSET=utf8;"
        ' These 15 columns are what the size check in bnDBOk_Click compares against. Coupon sits
        ' last in the list, so it is created after the drop there when needed.
        Structlist(22).content = "CREATE TABLE  `coupon` ( `coupon_id` int(11) NOT NULL auto_increment, `coupon_code` varchar(64) NOT NULL, `name` varchar(64) default NULL, `description` varchar(128) default NULL, `max_use` int(11) NOT NULL default '1', `times_used` int(11) NOT NULL default '0', `custom1` varchar(128) default NULL, `custom2` varchar(128) default NULL,  `custom3` varchar(128) default NULL, `custom4` varchar(128) default NULL, `custom5` varchar(128) default NULL, `date_added` datetime default NULL, `last_modified` datetime default NULL, `expiredate` datetime default NULL, `active` int(1) NOT NULL default '0', PRIMARY KEY  (`coupon_id`,`coupon_code`) ) ENGINE=InnoDB DEFAULT CHARSET=utf8;"

        Return Structlist
    End Function

End Class
