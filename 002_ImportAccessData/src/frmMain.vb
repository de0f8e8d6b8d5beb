' Copies a fixed set of tables from an Access .mdb file into a MySQL database, replacing whatever
' the server tables held. The user first picks the Access file with the chooseDatabase button,
' which opens the source connection in conn. The OK button then builds a MySQL connection string
' from the four text boxes, opens MySqlconn, asks for confirmation and runs the doImport methods
' one after another. Each doImport method empties its target table, reads the source rows through
' GlobalLib.TableFill, and writes them back as multi-row INSERT text sent through UpdateMySqlDB.
' conn, MySqlconn and the lblwait label are the state these methods share, so the file chooser
' must succeed before OK can import anything.
Imports System.Data
Imports System.Windows.Forms

''' <summary>
''' The form keeps both connections for its lifetime. The doImport methods are Public, but they read
''' conn and MySqlconn straight from the fields and check neither, so they only work after
''' bnDBOk_Click has opened the server connection and Button1_Click has set conn.
''' </summary>
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Database Functions"
    ''' <summary>
    ''' Button1_Click declares a local variable with this same name, which hides this field inside
    ''' that handler. The string built there never lands here, so in the shown code this field keeps
    ''' its initial empty value.
    ''' </summary>
    Public conString As String = ""
    ''' <summary>
    ''' Rebuilt from the text boxes on every OK click. An edit to the server, user, password or
    ''' database box therefore takes effect on the next click without reopening the form.
    ''' </summary>
    Private MySqlConStr As String = ""
    ''' <summary>
    ''' Source connection to the Access file. Button1_Click sets it, and sets it back to Nothing
    ''' when opening fails. bnDBOk_Click reads Nothing as "no source chosen" and refuses to import.
    ''' Every TableFill call in the doImport methods reads from this connection.
    ''' </summary>
    Private conn As IDbConnection
    ''' <summary>
    ''' Target connection. Each OK click hands it to InitMysqlDB again, every UpdateMySqlDB call in
    ''' the import methods writes through it, and it is closed at the end of the same click.
    ''' </summary>
    Private MySqlconn As IDbConnection

    ''' <summary>
    ''' Only closes the form. Neither connection is closed here and no server table is touched, so
    ''' choosing Cancel before OK never changes the server.
    ''' </summary>
    Private Sub bnDBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDBCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' The order of steps matters. The server connection is tested first, then the source
    ''' connection is checked, then the user confirms, and only then do the deletes and inserts
    ''' start. There is no Try block, so if any import call throws, the remaining calls and both
    ''' Close calls are skipped and the exception leaves the handler.
    ''' </summary>
    Private Sub bnDBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnDBOk.Click

        ' Produces a string such as "server=db1;user id=pos; password=pw; database=shop;
        ' pooling=false". The box values go in exactly as typed. pooling=false is a standard
        ' ADO.NET key, so a later Close drops the physical link instead of keeping it in a pool
        ' for the next click.
        MySqlConStr = String.Format("server={0};user id={1}; password={2}; database={3}; pooling=false", _
        txtserver.Text, txtuserid.Text, txtpassword.Text, txtdatabase.Text)

        ' InitMysqlDB receives the connection field and the new string, and its Boolean result
        ' alone picks the path. True leads to the source check and the prompt. False skips
        ' straight to the failure box, and no table is touched.
        If GlobalLib.InitMysqlDB(MySqlconn, MySqlConStr) Then
            ' Nothing on the server is deleted until a source has opened and the user confirms.
            ' Cancel leaves the server tables unchanged.
            If conn Is Nothing Then
                ' The server connection has opened, but there is no source to read from. The
                ' handler then falls through to the Close calls, so the user must use
                ' chooseDatabase and press OK again.
                MsgBox("Access DB connection failed , Please Confirm password is connrect")
            ElseIf MessageBox.Show(" Mysql  DB connection Ok.  Click OK to import data from access database. this will erase all data before!", "Export to Database", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                ' The calls run one table at a time, and each call deletes its own table before
                ' inserting. If a later call throws, the tables already processed hold the new
                ' rows while the ones not yet reached keep their old rows.
                doImportcomboinfoData()
                doImportcouponData()
                doImportcoupondetailsData()
                doImportdescriptionData()
                doImportemployeecardData()
                ' The customer import is placed between employeecard and employee. The order has
                ' no effect on the data written, because each method only reads its own source
                ' table and writes its own target table.
                doImportcustomer()
                doImportemployeeData()
                doImportinvoiceData()
                doImportmanagerrightData()

                doImportmenucatagoryData()
                doImportmenuitemspecialData()
                doImportorderdetailsData()
                doImportorderntableData()
                doImportordersData()


                doImportphoneinfoData()
                doImportprintsetData()

                doImportquickspecialData()
                doImportreservationData()
                doImportsectionsData()
                doImportselfcustinfoData()
                doImportspcatData()

                doImportspecialData()
                doImportspecialdetailsData()
                doImportsprequestinfoData()
                doImportsubmenuData()
                doImporttablesectionsData()
                doImporttablesettingData()
                ' This import runs a second time. Each run deletes tablesetting before inserting,
                ' so the table ends up with one copy of the source rows, not two.
                doImporttablesettingData()
                doImportzipmapData()

                ' This box is shown once the last import returns, whether or not any source table
                ' had rows. A table whose source was empty has still been emptied on the server.
                MessageBox.Show("Data exported successfully!")
            End If
        Else
            ' Reached when InitMysqlDB returns False. conn is left as it was, so the user can
            ' correct the server boxes and press OK again without choosing the Access file again.
            MessageBox.Show("Mysql DB connection FAILED!")
        End If

        ' Both closes run on every path through the handler, including Cancel at the prompt and a
        ' failed connection test; conn is unset until a source opens. A closed source is opened
        ' again by the fills of the next OK.
        If conn IsNot Nothing Then conn.Close()
        MySqlconn.Close()

    End Sub

    ''' <summary>
    ''' Despite its name, this handles the chooseDatabase button. It builds an ODBC connection
    ''' string for the Access driver, lets frmDBInfo amend it, and then opens conn. It calls InitDB
    ''' even when the file dialog is cancelled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chooseDatabase.Click
        ' This local hides the form field of the same name. It is built before the dialog opens,
        ' from the FileName the dialog still holds from its last use. If the user cancels, this
        ' earlier string is the one InitDB tries, so a cancel reopens the previously chosen file
        ' when there was one.
        Dim conString As String = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" & OpenFileDialog1.FileName & ";"
        Dim dbset As frmDBInfo

        With Me.OpenFileDialog1
            .Filter = "Access Database (*.mdb)|*.mdb"
            .FilterIndex = 1
            ' The dialog starts in the process's current directory, as returned by CurDir.
            .InitialDirectory() = CurDir()
            .Title = "Open Access Database"
        End With
        ' A new file path is used only when the dialog returns OK. Any other result keeps the
        ' string built before the dialog opened.
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The path is placed after DBQ= without quotes and ends with a semicolon. For example,
            ' C:\pos\shop.mdb becomes "Driver={Microsoft Access Driver
            ' (*.mdb)};DBQ=C:\pos\shop.mdb;".
            conString = "Driver={Microsoft Access Driver (*.mdb)};DBQ=" & Me.OpenFileDialog1.FileName & ";"
            ' frmDBInfo receives the ODBC string and is shown modally. Its conString field is read
            ' back after the dialog closes, so whatever that dialog leaves in the field is the
            ' exact string InitDB opens.
            dbset = New frmDBInfo(conString)
            dbset.ShowDialog()
            conString = dbset.conString
        End If

        ' InitDB receives conn and the string. On True the field is treated as a live source. On
        ' False it is cleared at once, so a failed attempt can never leave an earlier connection
        ' in place for the OK handler.
        If GlobalLib.InitDB(conn, conString) Then
            MsgBox("Access DB connection Ok.")
        Else
            ' Setting conn to Nothing is what makes bnDBOk_Click refuse the import until the user
            ' picks a file that opens.
            conn = Nothing
            MsgBox("Access DB connection failed , Please Confirm password is connrect")
        End If

        ' Moves the cursor to the first server box, since the server details are what the user
        ' fills in next.
        txtserver.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds comboinfo in a single INSERT statement that carries every source row, with no
    ''' batching. The two text columns are quoted and escaped. The three numeric columns go through
    ''' CInt, so a fractional value is rounded and a value outside the Integer range throws
    ''' OverflowException.
    ''' </summary>
    Public Sub doImportcomboinfoData()
        lblwait.Text = "Updating table comboinfo, Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        ' The delete runs before the source is even read. If the read returns no rows, or throws,
        ' the server table has already been emptied.
        sql = "delete from comboinfo"
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from comboinfo"
        ' TableFill is given the source connection, the query and the Tbl variable. Tbl.Rows is
        ' read right after, so a Tbl that is still Nothing at this point would throw
        ' NullReferenceException.
        GlobalLib.TableFill(conn, sql, Tbl)

        ' With zero rows no INSERT is built at all. This also keeps the trimming below from
        ' working on a header that has no row tuples.
        If Tbl.Rows.Count > 0 Then
            ' The column list fixes the order in which the five values of each tuple must be
            ' appended below. Adding a column means changing this list and the appends together.
            sql = " insert into comboinfo(ID, MenuID, CategoryID, ItemCount, SectionId) values"
            Dim temp As String

            For Each aRow In Tbl.Rows

                ' A NULL ID becomes an empty quoted string, not SQL NULL, so the server stores ''
                ' for it.
                If aRow("ID") Is DBNull.Value Then
                    sql += "('',"
                Else
                    ' Backslashes are doubled before quotes are escaped. Doing it the other way
                    ' round would double the backslash that the quote escape just added. For
                    ' example, O'Brien becomes O\'Brien, and a\b becomes a\\b, which MySQL reads
                    ' back as the original text.
                    sql += "('" & CStr(aRow("ID")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("MenuID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("MenuID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                ' NULL becomes 0. Any other value is converted with CInt, which rounds halves to
                ' even, so 2.5 is written as 2 and 3.5 as 4.
                If aRow("CategoryID") Is DBNull.Value Then
                    sql += "0 ,"
                Else
                    sql += CStr(CInt(aRow("CategoryID"))) & ","
                End If

                If aRow("ItemCount") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("ItemCount"))) & ","
                End If

                ' The last column also closes the tuple. The NULL branch writes "0) ," with a
                ' space, and the other branch writes ")," with none. Both end in a comma, which
                ' the final trim relies on.
                If aRow("SectionId") Is DBNull.Value Then
                    sql += "0) ,"
                Else
                    sql += CStr(CInt(aRow("SectionId"))) & "),"
                End If
            Next
            ' Swaps the final comma for the terminating semicolon. For example,
            ' "…('a','m1',3,2,1),('b','',0,0,0) ," becomes "…('a','m1',3,2,1),('b','',0,0,0) ;".
            sql = sql.Substring(0, sql.Length - 1) & ";"
            UpdateMySqlDB(MySqlconn, sql)
        End If
    End Sub
    ''' <summary>
    ''' Same mapping as doImportcomboinfoData, but the source and target table is comboinfo-org. It
    ''' also sends every row in one statement.
    ''' </summary>
    Public Sub doImportcomboinfo1Data()
        lblwait.Text = "Updating table comboinfo, Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        ' The table name is wrapped in backticks because in MySQL an unquoted hyphen would be read
        ' as a minus sign. The Access query at the select below uses the same quoting.
        sql = "delete from `comboinfo-org`"
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from `comboinfo-org`"
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' The column list matches the plain comboinfo one, so both tables take tuples in the
            ' same five-value order.
            sql = " insert into `comboinfo-org`(ID, MenuID, CategoryID, ItemCount, SectionId) values"


            For Each aRow In Tbl.Rows

                If aRow("ID") Is DBNull.Value Then
                    sql += "('',"
                Else
                    ' The escape chain is applied inline here rather than through a temp variable.
                    ' The result is the same as in the other imports.
                    sql += "('" & CStr(aRow("ID")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("MenuID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    sql += "'" & CStr(aRow("MenuID")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("CategoryID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("CategoryID"))) & ","
                End If

                If aRow("ItemCount") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("ItemCount"))) & ","
                End If

                If aRow("SectionId") Is DBNull.Value Then
                    ' As in comboinfo, a NULL SectionId closes the tuple with a space before the
                    ' comma. The space is harmless in SQL, and the final trim removes only the
                    ' comma.
                    sql += "0) ,"
                Else
                    sql += CStr(CInt(aRow("SectionId"))) & "),"
                End If


            Next
            ' Replaces the last character, always a comma at this point, with a semicolon before
            ' the whole statement is sent.
            sql = sql.Substring(0, sql.Length - 1) & ";"
            UpdateMySqlDB(MySqlconn, sql)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds coupon in one INSERT. Unlike comboinfo, every field here ends with a plain comma,
    ''' and the tuple is closed afterwards by replacing that last comma, so the field branches stay
    ''' uniform.
    ''' </summary>
    Public Sub doImportcouponData()
        lblwait.Text = "Updating table coupon, Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from coupon"
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from coupon"
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Six columns in a fixed order. couponID and cdcrption are quoted text, minamount and
            ' disvalue are decimals, type is an integer and expire is a date.
            sql = " insert into coupon(couponID, minamount, type, disvalue, cdcrption, expire) values"


            For Each aRow In Tbl.Rows

                If aRow("couponID") Is DBNull.Value Then
                    sql += "('',"
                Else
                    sql += "('" & CStr(aRow("couponID")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("minamount") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' Amounts go through CDbl so fractions are kept, and Str writes them with a point
                    ' whatever the locale. NULL becomes 0.00.
                    sql += Str(CDbl(aRow("minamount"))) & ","
                End If

                If aRow("type") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' type is converted with CInt. A non-numeric value throws InvalidCastException
                    ' and stops the whole import.
                    sql += CStr(CInt(aRow("type"))) & ","
                End If

                If aRow("disvalue") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("disvalue"))) & ","
                End If

                If aRow("cdcrption") Is DBNull.Value Then
                    sql += "'',"
                Else
                    sql += "'" & CStr(aRow("cdcrption")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If


                ' A missing expiry becomes SQL NULL, unquoted. This differs from text columns,
                ' which get an empty string for NULL.
                If aRow("expire") Is DBNull.Value Then
                    sql += "null,"
                Else
                    ' GetDateStr's result is appended exactly as returned, with no quotes added
                    ' here, so any quoting the server needs must already be part of the string it
                    ' returns.
                    sql += GetDateStr(CDate(aRow("expire"))) & ","
                End If

                ' Turns the trailing comma of the last field into a closing parenthesis plus a row
                ' separator. For example, "('C1', 10,1, 2.5,'ten off',null," becomes "('C1', 10,1,
                ' 2.5,'ten off',null),".
                sql = sql.Substring(0, sql.Length - 1) & "),"
            Next
            ' After the loop the text ends in "),"; replacing the final comma gives "…);".
            sql = sql.Substring(0, sql.Length - 1) & ";"
            UpdateMySqlDB(MySqlconn, sql)
        End If
    End Sub
    ''' <summary>
    ''' Table name held in a variable so the delete, select and insert all name the same table.
    ''' Builds one INSERT of couponID and orderid pairs for all rows.
    ''' </summary>
    Public Sub doImportcoupondetailsData()
        Dim tablename As String = "coupondetails"

        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Only two columns, so every tuple is one quoted couponID followed by an integer
            ' orderid.
            sql = " insert into " & tablename & "(couponID, orderid) values"


            For Each aRow In Tbl.Rows

                If aRow("couponID") Is DBNull.Value Then
                    sql += "('',"
                Else
                    sql += "('" & CStr(aRow("couponID")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("orderid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' A NULL orderid is written as 0, not SQL NULL, so on the server such rows
                    ' look like they refer to order 0.
                    sql += CStr(CInt(aRow("orderid"))) & ","
                End If


                ' Same comma-to-parenthesis swap as in coupon. A row with couponID C1 and orderid
                ' 42 ends as "('C1',42),".
                sql = sql.Substring(0, sql.Length - 1) & "),"
            Next
            sql = sql.Substring(0, sql.Length - 1) & ";"
            UpdateMySqlDB(MySqlconn, sql)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds description with fifteen columns, sending at most 300 rows per INSERT. The counter
    ''' and total pattern introduced here is repeated by every later import in this file.
    ''' </summary>
    Public Sub doImportdescriptionData()


        Dim tablename As String = "description"
        Dim counter As Integer = 0
        ' Rows per INSERT. Batching keeps each statement bounded in size, which matters because
        ' MySQL rejects any packet larger than its max_allowed_packet setting.
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' This header text is repeated word for word after each flush below. Both copies must
            ' change together, or later batches will carry a different column list than the first.
            sql = " insert into " & tablename & "(ID, specialtext, taxrate, tiprate, bagprinter, autoprintmap, DminForcharge, DBversion, reportprinter, specialtext2, PrintSeq, ShowSeq, ComboSeparator, PrefixString, MaxNumber) values"
            Dim temp, temp1, temp2, temp3 As String

            For Each aRow In Tbl.Rows

                If aRow("ID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' A numeric ID is written unquoted with the opening parenthesis. A NULL ID
                    ' becomes 0, not SQL NULL.
                    sql += "(" & CStr(CInt(aRow("ID"))) & ","
                End If
                If aRow("specialtext") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("specialtext"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("taxrate") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' taxrate and tiprate go through CDbl and Str, so a fraction such as 0.0825
                    ' keeps its digits.
                    sql += Str(CDbl(aRow("taxrate"))) & ","
                End If

                If aRow("tiprate") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("tiprate"))) & ","
                End If

                If aRow("bagprinter") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("bagprinter"))) & ","
                End If

                If aRow("autoprintmap") Is DBNull.Value Then
                    ' A NULL flag is written as the quoted string '0', while a present flag is
                    ' written unquoted as True or False. MySQL reads both forms as a zero-or-one
                    ' value.
                    sql += "'0',"
                Else
                    ' CStr of a Boolean gives the words True or False, which MySQL accepts as the
                    ' keywords TRUE and FALSE, meaning 1 and 0.
                    sql += CStr(CBool(aRow("autoprintmap"))) & ","
                End If

                If aRow("DminForcharge") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("DminForcharge"))) & ","
                End If

                If aRow("DBversion") Is DBNull.Value Then
                    sql += "null,"
                Else
                    ' DBversion is read as a date through CDate, and a NULL becomes SQL NULL. A
                    ' source value that CDate cannot convert throws and stops the run.
                    sql += GetDateStr(CDate(aRow("DBversion"))) & ","
                End If

                If aRow("reportprinter") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("reportprinter"))) & ","
                End If
                If aRow("specialtext2") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("specialtext2"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("PrintSeq") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' Here PrintSeq and ShowSeq are treated as flags and converted with CBool. In
                    ' menucatagory, columns with the same names go through CInt instead.
                    sql += CStr(CBool(aRow("PrintSeq"))) & ","
                End If

                If aRow("ShowSeq") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("ShowSeq"))) & ","
                End If

                If aRow("ComboSeparator") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp2 = CStr(aRow("ComboSeparator"))
                    temp2 = temp2.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp2 & "',"
                End If

                If aRow("PrefixString") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp3 = CStr(aRow("PrefixString"))
                    temp3 = temp3.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp3 & "',"
                End If

                ' The last field still ends in a comma. The line after the loop body replaces that
                ' comma with the closing parenthesis.
                If aRow("MaxNumber") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("MaxNumber"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                ' Counts the rows in the current batch, not in the whole table. It is reset to 0
                ' after every flush.
                counter = counter + 1

                ' When the batch is full, the trailing comma is swapped for a semicolon, the
                ' statement is sent, and the header is restored so the next row starts a new
                ' INSERT.
                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(ID, specialtext, taxrate, tiprate, bagprinter, autoprintmap, DminForcharge, DBversion, reportprinter, specialtext2, PrintSeq, ShowSeq, ComboSeparator, PrefixString, MaxNumber) values"
                    counter = 0
                End If
            Next
            ' Sends the partial last batch. With 650 rows, the flushes happen at rows 300 and 600,
            ' and the 50 rows left end in a comma and are sent here. With exactly 600 rows the
            ' text is only the header, which ends in "values", so nothing is sent.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds employee in batches of 300. staffID and role are integers, and the name, phone,
    ''' comment and password fields are escaped text. StartDate and EndDate use GetDateStr, and
    ''' Gender is a flag.
    ''' </summary>
    Public Sub doImportemployeeData()


        Dim tablename As String = "employee"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Ten columns. The value order below follows this list, not the source column order.
            sql = " insert into " & tablename & "(staffID, Fname, Lname, role, phone, StartDate, EndDate, comments, Gender, password) values"
            Dim temp, temp1, temp2, temp3, temp4 As String

            For Each aRow In Tbl.Rows

                If aRow("staffID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' A NULL staffID becomes 0. Several rows with a NULL staffID would then all
                    ' carry 0.
                    sql += "(" & CStr(CInt(aRow("staffID"))) & ","
                End If
                If aRow("Fname") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("Fname"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("Lname") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("Lname"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If


                If aRow("role") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("role"))) & ","
                End If
                If aRow("phone") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp2 = CStr(aRow("phone"))
                    temp2 = temp2.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp2 & "',"
                End If

                If aRow("StartDate") Is DBNull.Value Then
                    sql += "null,"
                Else
                    ' StartDate and EndDate become SQL NULL when missing. Otherwise GetDateStr's
                    ' text is appended unquoted.
                    sql += GetDateStr(CDate(aRow("StartDate"))) & ","
                End If

                If aRow("EndDate") Is DBNull.Value Then
                    sql += "null,"
                Else
                    sql += GetDateStr(CDate(aRow("EndDate"))) & ","
                End If

                If aRow("comments") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp3 = CStr(aRow("comments"))
                    temp3 = temp3.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp3 & "',"
                End If


                If aRow("Gender") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' Gender is stored as a flag. NULL becomes '0', and other values go through
                    ' CBool, where any nonzero number counts as True.
                    sql += CStr(CBool(aRow("Gender"))) & ","
                End If

                If aRow("password") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp4 = CStr(aRow("password"))
                    temp4 = temp4.Replace("\", "\\").Replace("'", "\'")
                    ' The password text is copied as stored in Access, escaped only for quoting,
                    ' and is not transformed in any other way.
                    sql += "'" & temp4 & "',"
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    ' Restores the header after a flush, so the next 300 rows form a fresh
                    ' statement.
                    sql = " insert into " & tablename & "(staffID, Fname, Lname, role, phone, StartDate, EndDate, comments, Gender, password) values"
                    counter = 0
                End If
            Next
            ' The same partial-batch check as in description. A table of 301 rows sends one full
            ' batch inside the loop and a single-row batch here.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds customer in batches of 300. Only CustomerID is numeric; the six other columns are
    ''' escaped text, and each NULL becomes ''.
    ''' </summary>
    Public Sub doImportcustomer()


        Dim tablename As String = "customer"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Seven columns. Name, Street, city, phone1, zip and comments are read from source
            ' columns of the same names.
            sql = " insert into " & tablename & "(CustomerID, Name, Street, city, phone1, zip, comments) values"
            Dim temp, temp1, temp2, temp3, temp4, temp5 As String
            For Each aRow In Tbl.Rows

                If aRow("CustomerID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' CustomerID is written unquoted through CInt. An ID outside the Integer range
                    ' throws OverflowException.
                    sql += "(" & CStr(CInt(aRow("CustomerID"))) & ","
                End If
                If aRow("Name") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("Name"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("Street") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("Street"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If


                If aRow("city") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp2 = CStr(aRow("city"))
                    temp2 = temp2.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp2 & "',"
                End If
                If aRow("phone1") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp3 = CStr(aRow("phone1"))
                    temp3 = temp3.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp3 & "',"
                End If

                If aRow("zip") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp4 = CStr(aRow("zip"))
                    temp4 = temp4.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp4 & "',"
                End If


                If aRow("comments") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp5 = CStr(aRow("comments"))
                    temp5 = temp5.Replace("\", "\\").Replace("'", "\'")
                    ' The last text column also ends in a comma. The swap below turns it into the
                    ' tuple's closing parenthesis.
                    sql += "'" & temp5 & "',"
                End If


                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                ' Flush at 300 rows. The counter makes the flushes happen at rows 300, 600, 900
                ' and so on.
                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(CustomerID, Name, Street, city, phone1, zip, comments) values"
                    counter = 0
                End If
            Next
            ' Sends whatever remains after the last full batch, and only if at least one row was
            ' appended since the last reset.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds employeecard in batches of 300. cardID is quoted text, staffID and lastactionid are
    ''' integers, wage is a decimal and ischeckedin is a flag.
    ''' </summary>
    Public Sub doImportemployeecardData()
        Dim tablename As String = "employeecard"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(cardID, staffID, wage, lastactionid, ischeckedin) values"

            For Each aRow In Tbl.Rows

                If aRow("cardID") Is DBNull.Value Then
                    sql += "('',"
                Else
                    ' The card ID is kept as text, so leading zeros in a value such as 0042
                    ' survive.
                    sql += "('" & CStr(aRow("cardID")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("staffID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("staffID"))) & ","
                End If

                If aRow("wage") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' A NULL wage is written as 0, while a present wage keeps its fraction through
                    ' Str, for example " 12.75".
                    sql += Str(CDbl(aRow("wage"))) & ","
                End If

                If aRow("lastactionid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("lastactionid"))) & ","
                End If

                If aRow("ischeckedin") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' A checked-in state of True is written as TRUE. A NULL becomes '0', which the
                    ' server reads as not checked in.
                    sql += CStr(CBool(aRow("ischeckedin"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(cardID, staffID, wage, lastactionid, ischeckedin) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the source income summary rows and writes them to incomesum in batches of 300.
    ''' dateperiod is text, the four sums are decimals and the item counts are integers.
    ''' </summary>
    Public Sub doImportincomesumData()
        Dim tablename As String = "incomesum"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Nine columns, in pairs of one sum and one item count per order kind, after
            ' dateperiod.
            sql = " insert into " & tablename & "(dateperiod, DeliverySum, DeliveryItems, DineInSum, DineInItems, WaitSum, WaitItems, PickUpSum, PickUpItems) values"

            For Each aRow In Tbl.Rows

                If aRow("dateperiod") Is DBNull.Value Then
                    sql += "('',"
                Else
                    ' dateperiod is copied as text, not as a date, so its format on the server is
                    ' whatever the source text held.
                    sql += "('" & CStr(aRow("dateperiod")).Replace("\", "\\").Replace("'", "\'") & "',"
                End If

                If aRow("DeliverySum") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("DeliverySum"))) & ","
                End If

                If aRow("DeliveryItems") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("DeliveryItems"))) & ","
                End If

                If aRow("DineInSum") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("DineInSum"))) & ","
                End If

                If aRow("DineInItems") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("DineInItems"))) & ","
                End If

                If aRow("WaitSum") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("WaitSum"))) & ","
                End If

                If aRow("WaitItems") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("WaitItems"))) & ","
                End If
                If aRow("PickUpSum") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("PickUpSum"))) & ","
                End If

                ' The last count is read from the source column PickUpItem and written to the
                ' target column PickUpItems.
                If aRow("PickUpItem") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("PickUpItem"))) & ","
                End If
                ' Closes the tuple of nine values.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(dateperiod, DeliverySum, DeliveryItems, DineInSum, DineInItems, WaitSum, WaitItems, PickUpSum, PickUpItems) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush. A table of 299 rows never reaches the in-loop flush and is sent
            ' entirely from here.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds invoice in batches of 300. IDs and paymenttype are integers, Amount and Tip are
    ''' decimals, paytime is a date and voidflag is a flag.
    ''' </summary>
    Public Sub doImportinvoiceData()
        Dim tablename As String = "invoice"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(InvoiceID, OrderID, Amount, Tip, CashierID, paytime, paymenttype, voidflag) values"

            For Each aRow In Tbl.Rows

                If aRow("InvoiceID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' InvoiceID is written unquoted as the first value of the tuple.
                    sql += "(" & CStr(CInt(aRow("InvoiceID"))) & ","
                End If

                If aRow("OrderID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("OrderID"))) & ","
                End If

                If aRow("Amount") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' Amount and Tip keep their fractions through CDbl and Str. A NULL becomes
                    ' 0.00.
                    sql += Str(CDbl(aRow("Amount"))) & ","
                End If

                If aRow("Tip") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("Tip"))) & ","
                End If

                If aRow("CashierID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("CashierID"))) & ","
                End If

                If aRow("paytime") Is DBNull.Value Then
                    sql += "null,"
                Else
                    ' paytime is converted through CDate and GetDateStr. A NULL becomes SQL NULL
                    ' rather than the current time.
                    sql += GetDateStr(CDate(aRow("paytime"))) & ","
                End If

                If aRow("paymenttype") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("paymenttype"))) & ","
                End If
                If aRow("voidflag") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' voidflag becomes TRUE or FALSE. A NULL becomes '0', so such invoices land as
                    ' not voided.
                    sql += CStr(CBool(aRow("voidflag"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(InvoiceID, OrderID, Amount, Tip, CashierID, paytime, paymenttype, voidflag) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds managerright in batches of 300. The two name columns are text, Flag is an integer
    ''' and Allowed is a flag.
    ''' </summary>
    Public Sub doImportmanagerrightData()
        Dim tablename As String = "managerright"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' There is no numeric key column here. The tuple opens with the enName text.
            sql = " insert into " & tablename & "(enName, cnName, Flag, Allowed) values"
            Dim temp, temp1 As String
            For Each aRow In Tbl.Rows

                If aRow("enName") Is DBNull.Value Then
                    sql += "('',"
                Else
                    temp = CStr(aRow("enName"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    ' The opening parenthesis is added together with the first value, so the NULL
                    ' and non-NULL branches both start a tuple.
                    sql += "('" & temp & "',"
                End If
                If aRow("cnName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("cnName"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("Flag") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("Flag"))) & ","
                End If

                If aRow("Allowed") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' Allowed is written as TRUE or FALSE. A NULL becomes '0', which reads as not
                    ' allowed.
                    sql += CStr(CBool(aRow("Allowed"))) & ","
                End If
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(enName, cnName, Flag, Allowed) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds menucatagory in batches of 300. The ID, section and the two sequence columns are
    ''' integers, the names are text and disabled is a flag.
    ''' </summary>
    Public Sub doImportmenucatagoryData()
        Dim tablename As String = "menucatagory"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' The target column is named EnName, and the value is read from the source column
            ' enName below. DataRow lookup by name falls back to a case-insensitive match.
            sql = " insert into " & tablename & "(MenuCatagoryID, EnName, CNCatagoryName, disabled, section, PrintSeq, ShowSeq) values"
            Dim temp, temp1 As String

            For Each aRow In Tbl.Rows

                If aRow("MenuCatagoryID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' A NULL MenuCatagoryID becomes 0.
                    sql += "(" & CStr(CInt(aRow("MenuCatagoryID"))) & ","
                End If
                If aRow("enName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("enName"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("CNCatagoryName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("CNCatagoryName"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("disabled") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("disabled"))) & ","
                End If

                If aRow("section") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("section"))) & ","
                End If
                If aRow("PrintSeq") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' PrintSeq and ShowSeq are integers in this table and go through CInt, so 3
                    ' stays 3 and 2.5 rounds to 2.
                    sql += CStr(CInt(aRow("PrintSeq"))) & ","
                End If

                If aRow("ShowSeq") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("ShowSeq"))) & ","
                End If
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(MenuCatagoryID, EnName, CNCatagoryName, disabled, section, PrintSeq, ShowSeq) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds menuitemspecial in batches of 300. ID, methodid and specialid are integers, and
    ''' MenuItemID is quoted text.
    ''' </summary>
    Public Sub doImportmenuitemspecialData()
        Dim tablename As String = "menuitemspecial"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(ID, MenuItemID, methodid, specialid) values"
            Dim temp As String

            For Each aRow In Tbl.Rows

                If aRow("ID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("ID"))) & ","
                End If
                If aRow("MenuItemID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    ' MenuItemID is kept as text, escaped like every other text value in this
                    ' file.
                    temp = CStr(aRow("MenuItemID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("methodid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("methodid"))) & ","
                End If

                If aRow("specialid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("specialid"))) & ","
                End If

                ' Closes the four-value tuple, for example "(7,'A12',3,5),".
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(ID, MenuItemID, methodid, specialid) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds orderdetails in batches of 300. The first value is read from the source column
    ''' index and written to the target column indexs. The dates fall back to now() and the flags to
    ''' defaults.
    ''' </summary>
    Public Sub doImportorderdetailsData()
        Dim tablename As String = "orderdetails"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Twelve columns. The tuple order below follows this list.
            sql = " insert into " & tablename & "(indexs, DishID, OrderID, quantity, Fee, dishprice, finished, deleted, printtime, taxable, freedish, PrintSeq) values"
            Dim temp As String

            For Each aRow In Tbl.Rows

                If aRow("index") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' The source column named index supplies the first value. It is written
                    ' through CInt, and a NULL becomes 0.
                    sql += "(" & CStr(CInt(aRow("index"))) & ","
                End If
                If aRow("DishID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("DishID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("OrderID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("OrderID"))) & ","
                End If

                If aRow("quantity") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("quantity"))) & ","
                End If

                If aRow("Fee") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' Fee and dishprice keep their fractions. A NULL becomes 0.00.
                    sql += Str(CDbl(aRow("Fee"))) & ","
                End If

                If aRow("dishprice") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("dishprice"))) & ","
                End If
                If aRow("finished") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("finished"))) & ","

                End If

                If aRow("deleted") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("deleted"))) & ","

                End If

                ' A missing printtime becomes MySQL's now(), the time the statement runs. Every
                ' row of one batch with a NULL printtime gets the same value, because now() is
                ' fixed at statement start.
                If aRow("printtime") Is DBNull.Value Then
                    sql += "now(),"
                Else
                    sql += GetDateStr(CDate(aRow("printtime"))) & ","
                End If

                If aRow("taxable") Is DBNull.Value Then
                    ' A NULL taxable becomes '1', so a row without the flag is treated as taxable.
                    ' finished, deleted and freedish fall back to '0' instead.
                    sql += "'1',"
                Else
                    sql += CStr(CBool(aRow("taxable"))) & ","

                End If
                If aRow("freedish") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("freedish"))) & ","
                End If

                If aRow("PrintSeq") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("PrintSeq"))) & ","
                End If

                ' Closes the twelve-value tuple before the batch counter is advanced.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(indexs, DishID, OrderID, quantity, Fee, dishprice, finished, deleted, printtime, taxable, freedish, PrintSeq) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for orderdetails. It follows the same rule as the other tables,
            ' sending the rows left after the last full batch of 300.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds orderntable, which pairs an integer OrderID with a text TbID, in batches of 300.
    ''' </summary>
    Public Sub doImportorderntableData()
        Dim tablename As String = "orderntable"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(OrderID, TbID) values"
            Dim temp As String

            For Each aRow In Tbl.Rows

                If aRow("OrderID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' OrderID opens the tuple as an unquoted integer. A NULL becomes 0.
                    sql += "(" & CStr(CInt(aRow("OrderID"))) & ","
                End If
                If aRow("TbID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("TbID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    ' TbID is quoted text, so a table label with letters, such as A3, is kept as
                    ' is.
                    sql += "'" & temp & "',"
                End If


                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(OrderID, TbID) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds orders with twenty columns in batches of 300. Integers go through CInt, money
    ''' through Str, flags through CBool, and the two time columns through GetDateStr.
    ''' </summary>
    Public Sub doImportordersData()
        Dim tablename As String = "orders"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' The column order here decides the order of the twenty values appended below. An
            ' insertion in the middle shifts every later value.
            sql = " insert into " & tablename & "(OrderID, TimStamp, WaiterID, Orderdate, OrderType, CustomerID, PayStatus, Tables, Subtotal, Tax, dcharge, taxable, numPerson, todaysID, finished, paidamount, discount, locked, tipRateBeforePay, CustName) values"
            Dim temp As String

            For Each aRow In Tbl.Rows

                If aRow("OrderID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("OrderID"))) & ","
                End If
                ' A missing TimStamp becomes now(), the server time at insert. A missing Orderdate
                ' becomes SQL NULL instead.
                If aRow("TimStamp") Is DBNull.Value Then
                    sql += "now(),"
                Else
                    sql += GetDateStr(CDate(aRow("TimStamp"))) & ","
                End If

                If aRow("WaiterID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("WaiterID"))) & ","
                End If

                If aRow("Orderdate") Is DBNull.Value Then
                    sql += "null,"
                Else
                    sql += GetDateStr(CDate(aRow("Orderdate"))) & ","
                End If

                If aRow("OrderType") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("OrderType"))) & ","
                End If

                If aRow("CustomerID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("CustomerID"))) & ","
                End If

                If aRow("PayStatus") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' PayStatus is stored as a flag. NULL becomes '0', so such orders land as
                    ' unpaid.
                    sql += CStr(CBool(aRow("PayStatus"))) & ","
                End If

                If aRow("Tables") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("Tables"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("Subtotal") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' The empty string in front does not change the value. Str still gives a
                    ' leading space for non-negative totals, so 18.5 is written as " 18.5".
                    sql += "" & Str(CDbl(aRow("Subtotal"))) & ","
                End If

                If aRow("Tax") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("Tax"))) & ","
                End If

                If aRow("dcharge") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("dcharge"))) & ","
                End If

                If aRow("taxable") Is DBNull.Value Then
                    ' A NULL taxable becomes '1', the same default as in orderdetails and submenu.
                    sql += "'1',"
                Else
                    sql += CStr(CBool(aRow("taxable"))) & ","
                End If

                If aRow("numPerson") Is DBNull.Value Then
                    ' A NULL numPerson becomes 1, not 0, so every order counts at least one
                    ' person.
                    sql += "1,"
                Else
                    sql += CStr(CInt(aRow("numPerson"))) & ","
                End If

                If aRow("todaysID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("todaysID"))) & ","
                End If

                If aRow("finished") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("finished"))) & ","
                End If

                If aRow("paidamount") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += "" & Str(CDbl(aRow("paidamount"))) & ","
                End If

                If aRow("discount") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += "" & Str(CDbl(aRow("discount"))) & ","
                End If

                If aRow("locked") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("locked"))) & ","
                End If

                If aRow("tipRateBeforePay") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' tipRateBeforePay is converted with CInt, so a rate of 15.5 is written as 16
                    ' and 14.5 as 14, since halves round to even.
                    sql += CStr(CInt(aRow("tipRateBeforePay"))) & ","
                End If

                If aRow("CustName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    ' The same temp variable that held Tables is reused here. This is harmless,
                    ' because Tables was already appended to the text.
                    temp = CStr(aRow("CustName"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(OrderID, TimStamp, WaiterID, Orderdate, OrderType, CustomerID, PayStatus, Tables, Subtotal, Tax, dcharge, taxable, numPerson, todaysID, finished, paidamount, discount, locked, tipRateBeforePay, CustName) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for orders.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds phoneinfo in batches of 300. ID and Line are integers, PhoneNo and Name are text,
    ''' and CallTime and CallDate are dates.
    ''' </summary>
    Public Sub doImportphoneinfoData()
        Dim tablename As String = "phoneinfo"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(ID, PhoneNo, Name, Line, CallTime, CallDate) values"
            Dim temp, temp1 As String

            For Each aRow In Tbl.Rows

                If aRow("ID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("ID"))) & ","
                End If
                If aRow("PhoneNo") Is DBNull.Value Then
                    sql += "'',"
                Else
                    ' The phone number is kept as text, so formatting characters and leading zeros
                    ' survive.
                    temp = CStr(aRow("PhoneNo"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("Name") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("Name"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("Line") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("Line"))) & ","
                End If

                ' A missing CallTime becomes now(), while a missing CallDate becomes NULL. The two
                ' date columns use different fallbacks.
                If aRow("CallTime") Is DBNull.Value Then
                    sql += "now(),"
                Else
                    sql += GetDateStr(CDate(aRow("CallTime"))) & ","
                End If

                If aRow("CallDate") Is DBNull.Value Then
                    sql += "null,"
                Else
                    sql += GetDateStr(CDate(aRow("CallDate"))) & ","
                End If

                ' Closes the six-value tuple.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(ID, PhoneNo, Name, Line, CallTime, CallDate) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds printset, which pairs a text dishid with an integer printerid, in batches of 300.
    ''' </summary>
    Public Sub doImportprintsetData()
        Dim tablename As String = "printset"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(dishid, printerid) values"
            Dim temp As String

            For Each aRow In Tbl.Rows

                If aRow("dishid") Is DBNull.Value Then
                    sql += "('',"
                Else
                    temp = CStr(aRow("dishid"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    ' The opening parenthesis comes with the escaped dishid, because dishid is the
                    ' first column.
                    sql += "('" & temp & "',"
                End If
                If aRow("printerid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' A NULL printerid becomes 0.
                    sql += CStr(CInt(aRow("printerid"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(dishid, printerid) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds quickspecial in batches of 300. All four columns are integers, so no escaping is
    ''' needed.
    ''' </summary>
    Public Sub doImportquickspecialData()
        Dim tablename As String = "quickspecial"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' Four integer columns, written in this order.
            sql = " insert into " & tablename & "(ID, menucatid, methodid, specialid) values"


            For Each aRow In Tbl.Rows

                If aRow("ID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("ID"))) & ","
                End If

                If aRow("menucatid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("menucatid"))) & ","
                End If

                If aRow("methodid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("methodid"))) & ","
                End If

                If aRow("specialid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("specialid"))) & ","
                End If

                ' With only integers, a tuple looks like "(1,4,2,9),".
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(ID, menucatid, methodid, specialid) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds reservation in batches of 300. ReserveID and cid are integers, DinnerTime falls
    ''' back to now() and DinnerDate to NULL.
    ''' </summary>
    Public Sub doImportreservationData()
        Dim tablename As String = "reservation"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(ReserveID, cid, DinnerTime, DinnerDate) values"


            For Each aRow In Tbl.Rows

                If aRow("ReserveID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("ReserveID"))) & ","
                End If

                If aRow("cid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("cid"))) & ","
                End If

                If aRow("DinnerTime") Is DBNull.Value Then
                    sql += "now(),"
                Else
                    ' DinnerTime goes through CDate. Access date and time values convert directly,
                    ' while text that cannot be parsed as a date throws.
                    sql += GetDateStr(CDate(aRow("DinnerTime"))) & ","
                End If

                If aRow("DinnerDate") Is DBNull.Value Then
                    sql += "null,"
                Else
                    sql += GetDateStr(CDate(aRow("DinnerDate"))) & ","
                End If

                ' Closes the four-value tuple.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(ReserveID, cid, DinnerTime, DinnerDate) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds sections in batches of 300. roomid is an integer, the two names are text, and
    ''' autolock and enable are flags with different NULL defaults.
    ''' </summary>
    Public Sub doImportsectionsData()
        Dim tablename As String = "sections"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' The target columns are lower-case cnname and enname. Their values are read below
            ' from the source columns cnName and enName.
            sql = " insert into " & tablename & "(roomid, cnname, enname, autolock, enable) values"
            Dim temp, temp1 As String
            For Each aRow In Tbl.Rows

                If aRow("roomid") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("roomid"))) & ","
                End If

                If aRow("cnName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("cnName"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("enName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("enName"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("autolock") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("autolock"))) & ","
                End If
                If aRow("enable") Is DBNull.Value Then
                    ' A NULL enable becomes '1', so a section without the flag lands enabled,
                    ' while a NULL autolock becomes '0'.
                    sql += "'1',"
                Else
                    sql += CStr(CBool(aRow("enable"))) & ","
                End If
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(roomid, cnname, enname, autolock, enable) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for sections.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds selfcustinfo in batches of 300. All eight columns are written as text, apart from a
    ''' NULL CustomerID.
    ''' </summary>
    Public Sub doImportselfcustinfoData()
        Dim tablename As String = "selfcustinfo"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(CustomerID, Name, Street, City, State, phone1, zip, comments) values"
            Dim temp, temp1, temp2, temp3, temp4, temp5, temp6, temp7 As String
            For Each aRow In Tbl.Rows

                If aRow("CustomerID") Is DBNull.Value Then
                    ' A NULL CustomerID is written as an unquoted 0. A present one is escaped and
                    ' quoted as text, as in ('C7',…).
                    sql += "(0,"
                Else
                    temp = CStr(aRow("CustomerID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "('" & temp & "',"
                End If

                If aRow("Name") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("Name"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("Street") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp2 = CStr(aRow("Street"))
                    temp2 = temp2.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp2 & "',"
                End If


                If aRow("City") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp3 = CStr(aRow("City"))
                    temp3 = temp3.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp3 & "',"
                End If

                If aRow("State") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp4 = CStr(aRow("State"))
                    temp4 = temp4.Replace("\", "\\").Replace("'", "\'")
                    ' State comes between City and phone1. This column is the one that customer
                    ' does not have.
                    sql += "'" & temp4 & "',"
                End If
                If aRow("phone1") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp5 = CStr(aRow("phone1"))
                    temp5 = temp5.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp5 & "',"
                End If

                If aRow("zip") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp6 = CStr(aRow("zip"))
                    temp6 = temp6.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp6 & "',"
                End If


                If aRow("comments") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp7 = CStr(aRow("comments"))
                    temp7 = temp7.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp7 & "',"
                End If


                ' Closes the eight-value tuple.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(CustomerID, Name, Street, City, State, phone1, zip, comments) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds spcat in batches of 300. spcatid is an integer, the two names are text and disabled
    ''' is a flag.
    ''' </summary>
    Public Sub doImportspcatData()
        Dim tablename As String = "spcat"
        Dim counter As Integer = 0
        Dim total As Integer = 300

        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(spcatid, cnname, enname, disabled) values"
            Dim temp, temp1 As String

            For Each aRow In Tbl.Rows

                If aRow("spcatid") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' spcatid opens the tuple. A NULL becomes 0.
                    sql += "(" & CStr(CInt(aRow("spcatid"))) & ","
                End If

                If aRow("cnname") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("cnname"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("enname") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("enname"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("disabled") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' disabled is written as TRUE or FALSE. A NULL becomes '0', so such categories
                    ' land enabled.
                    sql += CStr(CBool(aRow("disabled"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(spcatid, cnname, enname, disabled) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds special with eighteen columns in batches of 300. S_ID and Catagory are integers,
    ''' Content, enContent and NotPrintTo are text, ShowInCUSTMode is a flag, and p1 to p6 and p11
    ''' to p16 are decimals.
    ''' </summary>
    Public Sub doImportspecialData()
        Dim tablename As String = "special"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' The price columns jump from p6 to p11, with NotPrintTo and ShowInCUSTMode between
            ' them. The appends below follow that same order.
            sql = " insert into " & tablename & "(S_ID, Content, enContent, Catagory, p1, p2, p3, p4, p5, p6, NotPrintTo, ShowInCUSTMode, p11, p12, p13, p14, p15, p16) values"
            Dim temp, temp1, temp2 As String
            For Each aRow In Tbl.Rows

                If aRow("S_ID") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("S_ID"))) & ","
                End If
                If aRow("Content") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("Content"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("enContent") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("enContent"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("Catagory") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("Catagory"))) & ","
                End If
                If aRow("p1") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' Each price column keeps its fraction through Str, and a NULL becomes 0.00.
                    ' p1 to p6 and p11 to p16 are handled identically.
                    sql += Str(CDbl(aRow("p1"))) & ","
                End If

                If aRow("p2") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p2"))) & ","
                End If
                If aRow("p3") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p3"))) & ","
                End If

                If aRow("p4") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p4"))) & ","
                End If

                If aRow("p5") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p5"))) & ","
                End If

                If aRow("p6") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p6"))) & ","
                End If

                If aRow("NotPrintTo") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp2 = CStr(aRow("NotPrintTo"))
                    temp2 = temp2.Replace("\", "\\").Replace("'", "\'")
                    ' NotPrintTo is copied as escaped text. Its contents are not interpreted here.
                    sql += "'" & temp2 & "',"
                End If

                If aRow("ShowInCUSTMode") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' ShowInCUSTMode becomes TRUE or FALSE. A NULL becomes '0'.
                    sql += CStr(CBool(aRow("ShowInCUSTMode"))) & ","
                End If

                If aRow("p11") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p11"))) & ","
                End If
                If aRow("p12") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p12"))) & ","
                End If
                If aRow("p13") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p13"))) & ","
                End If
                If aRow("p14") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p14"))) & ","
                End If
                If aRow("p15") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p15"))) & ","
                End If
                If aRow("p16") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("p16"))) & ","
                End If
                ' Closes the eighteen-value tuple.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(S_ID, Content, enContent, Catagory, p1, p2, p3, p4, p5, p6, NotPrintTo, ShowInCUSTMode, p11, p12, p13, p14, p15, p16) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds specialdetails in batches of 300. Every column is an integer except subfee, which
    ''' is a decimal.
    ''' </summary>
    Public Sub doImportspecialdetailsData()


        Dim tablename As String = "specialdetails"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(oid, dishidindex, specialid, methodid, subfee, item) values"

            For Each aRow In Tbl.Rows

                If aRow("oid") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    ' oid opens the tuple. A NULL becomes 0.
                    sql += "(" & CStr(CInt(aRow("oid"))) & ","
                End If

                If aRow("dishidindex") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("dishidindex"))) & ","
                End If

                If aRow("specialid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("specialid"))) & ","
                End If

                If aRow("methodid") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("methodid"))) & ","
                End If

                If aRow("subfee") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    ' subfee keeps its fraction through Str, for example " 1.5".
                    sql += Str(CDbl(aRow("subfee"))) & ","
                End If

                If aRow("item") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("item"))) & ","
                End If

                ' Closes the six-value tuple, for example "(12,3,7,2, 1.5,1),".
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(oid, dishidindex, specialid, methodid, subfee, item) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds sprequestinfo in batches of 300. The key is read as id from the source and written
    ''' as ID, SubMenuID and CategoryID are text, NoOfFree is an integer and Price is a decimal.
    ''' </summary>
    Public Sub doImportsprequestinfoData()


        Dim tablename As String = "sprequestinfo"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(ID, SubMenuID, CategoryID, NoOfFree, Price) values"
            Dim temp, temp1 As String
            For Each aRow In Tbl.Rows

                ' The source column is asked for as id. DataRow lookup by name falls back to a
                ' case-insensitive match, so a source column named ID also satisfies it.
                If aRow("id") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("id"))) & ","
                End If
                If aRow("SubMenuID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("SubMenuID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("CategoryID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    ' CategoryID is quoted text in this table, while comboinfo writes a column of
                    ' the same name as an integer.
                    temp1 = CStr(aRow("CategoryID"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("NoOfFree") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("NoOfFree"))) & ","
                End If

                If aRow("Price") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("Price"))) & ","
                End If

                ' Closes the five-value tuple.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(ID, SubMenuID, CategoryID, NoOfFree, Price) values"
                    counter = 0
                End If
            Next
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds submenu with eighteen columns in batches of 300. SubmenuID, the dish names,
    ''' parentid, ItemDesc and the picture names are text, the prices are decimals, the category
    ''' fields are integers and the remaining columns are flags.
    ''' </summary>
    Public Sub doImportsubmenuData()


        Dim tablename As String = "submenu"
        Dim counter As Integer = 0
        Dim total As Integer = 300

        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            ' The value order below follows this column list.
            sql = " insert into " & tablename & "(SubmenuID, EnDishName, CnDishName, Price1, menucatagoryID, Price2, spcat, taxable, parentid, nextcat, ItemDesc, smPic, lgPic, isComboDish, Hide, isSubItem, NextCatCount, AutoAppend) values"
            Dim temp, temp1, temp2, temp3, temp4, temp5, temp6 As String
            For Each aRow In Tbl.Rows

                If aRow("SubmenuID") Is DBNull.Value Then
                    sql += "('',"
                Else
                    temp = CStr(aRow("SubmenuID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    ' SubmenuID is kept as text and opens the tuple, so a NULL becomes '' rather
                    ' than 0.
                    sql += "('" & temp & "',"
                End If
                If aRow("EnDishName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("EnDishName"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("CnDishName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp2 = CStr(aRow("CnDishName"))
                    temp2 = temp2.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp2 & "',"
                End If

                If aRow("Price1") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("Price1"))) & ","
                End If

                If aRow("menucatagoryID") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("menucatagoryID"))) & ","
                End If

                If aRow("Price2") Is DBNull.Value Then
                    sql += "0.00,"
                Else
                    sql += Str(CDbl(aRow("Price2"))) & ","
                End If

                If aRow("spcat") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("spcat"))) & ","
                End If

                If aRow("taxable") Is DBNull.Value Then
                    ' A NULL taxable becomes '1', while isComboDish, Hide, isSubItem and
                    ' AutoAppend fall back to '0'.
                    sql += "'1',"
                Else
                    sql += CStr(CBool(aRow("taxable"))) & ","
                End If

                If aRow("parentid") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp3 = CStr(aRow("parentid"))
                    temp3 = temp3.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp3 & "',"
                End If

                If aRow("nextcat") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("nextcat"))) & ","
                End If

                If aRow("ItemDesc") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp4 = CStr(aRow("ItemDesc"))
                    temp4 = temp4.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp4 & "',"
                End If

                If aRow("smPic") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp5 = CStr(aRow("smPic"))
                    temp5 = temp5.Replace("\", "\\").Replace("'", "\'")
                    ' smPic and lgPic are copied as escaped text. Backslashes in a path such as
                    ' pics\a.jpg are doubled so that the server stores a single backslash.
                    sql += "'" & temp5 & "',"
                End If

                If aRow("lgPic") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp6 = CStr(aRow("lgPic"))
                    temp6 = temp6.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp6 & "',"
                End If
                If aRow("isComboDish") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("isComboDish"))) & ","
                End If

                If aRow("Hide") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("Hide"))) & ","
                End If

                If aRow("isSubItem") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("isSubItem"))) & ","
                End If

                If aRow("NextCatCount") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("NextCatCount"))) & ","
                End If

                If aRow("AutoAppend") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    sql += CStr(CBool(aRow("AutoAppend"))) & ","
                End If

                ' Closes the eighteen-value tuple.
                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(SubmenuID, EnDishName, CnDishName, Price1, menucatagoryID, Price2, spcat, taxable, parentid, nextcat, ItemDesc, smPic, lgPic, isComboDish, Hide, isSubItem, NextCatCount, AutoAppend) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for submenu.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds tablesections in batches of 300, using the same column handling as sections but
    ''' without the enable column.
    ''' </summary>
    Public Sub doImporttablesectionsData()

        Dim tablename As String = "tablesections"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(roomid, cnname, enname, autolock) values"
            Dim temp, temp1 As String
            For Each aRow In Tbl.Rows
                If aRow("roomid") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("roomid"))) & ","
                End If
                ' The value is read from the source column cnName and written to the target column
                ' cnname, which sits second in the list.
                If aRow("cnName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("cnName"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp & "',"
                End If

                If aRow("enName") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("enName"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("autolock") Is DBNull.Value Then
                    sql += "'0',"
                Else
                    ' autolock becomes TRUE or FALSE. A NULL becomes '0'.
                    sql += CStr(CBool(aRow("autolock"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(roomid, cnname, enname, autolock) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for tablesections.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds tablesetting in batches of 300. Section, x, y and size are integers and TbID is
    ''' text.
    ''' </summary>
    Public Sub doImporttablesettingData()

        Dim tablename As String = "tablesetting"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(Section, x, y, TbID, size) values"
            Dim temp As String
            For Each aRow In Tbl.Rows
                If aRow("Section") Is DBNull.Value Then
                    sql += "(0,"
                Else
                    sql += "(" & CStr(CInt(aRow("Section"))) & ","
                End If

                If aRow("x") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' x and y are written through CInt, so fractional coordinates are rounded,
                    ' with halves going to even.
                    sql += CStr(CInt(aRow("x"))) & ","
                End If

                If aRow("y") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("y"))) & ","
                End If

                If aRow("TbID") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp = CStr(aRow("TbID"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    ' TbID is quoted text, matching the TbID column that orderntable writes as
                    ' text.
                    sql += "'" & temp & "',"
                End If

                If aRow("size") Is DBNull.Value Then
                    sql += "0,"
                Else
                    sql += CStr(CInt(aRow("size"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(Section, x, y, TbID, size) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for tablesetting.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds zipmap in batches of 300. zipcode and cityname are text and charge is an integer.
    ''' </summary>
    Public Sub doImportzipmapData()

        Dim tablename As String = "zipmap"
        Dim counter As Integer = 0
        Dim total As Integer = 300
        lblwait.Text = "Updating table " & tablename & ", Please be Waiting"
        lblwait.Visible = True

        Dim sql As String
        Dim Tbl As DataTable
        Dim aRow As DataRow

        sql = "delete from " & tablename
        UpdateMySqlDB(MySqlconn, sql)

        sql = "select * from " & tablename
        GlobalLib.TableFill(conn, sql, Tbl)

        If Tbl.Rows.Count > 0 Then
            sql = " insert into " & tablename & "(zipcode, cityname, charge) values"
            Dim temp, temp1 As String
            For Each aRow In Tbl.Rows
                If aRow("zipcode") Is DBNull.Value Then
                    sql += "('',"
                Else
                    temp = CStr(aRow("zipcode"))
                    temp = temp.Replace("\", "\\").Replace("'", "\'")
                    ' The zip code is quoted text, so leading zeros such as in 02134 are kept.
                    sql += "('" & temp & "',"
                End If

                If aRow("cityname") Is DBNull.Value Then
                    sql += "'',"
                Else
                    temp1 = CStr(aRow("cityname"))
                    temp1 = temp1.Replace("\", "\\").Replace("'", "\'")
                    sql += "'" & temp1 & "',"
                End If

                If aRow("charge") Is DBNull.Value Then
                    sql += "0,"
                Else
                    ' charge goes through CInt, so a fractional amount is rounded to a whole
                    ' number. For example, 2.5 is written as 2 and 3.5 as 4.
                    sql += CStr(CInt(aRow("charge"))) & ","
                End If

                sql = sql.Substring(0, sql.Length - 1) & "),"
                counter = counter + 1

                If counter = total Then
                    sql = sql.Substring(0, sql.Length - 1) & ";"
                    UpdateMySqlDB(MySqlconn, sql)
                    sql = " insert into " & tablename & "(zipcode, cityname, charge) values"
                    counter = 0
                End If
            Next
            ' Partial-batch flush for zipmap, the last table in the OK handler's sequence.
            If sql.Substring(sql.Length - 1) = "," Then
                sql = sql.Substring(0, sql.Length - 1) & ";"
                UpdateMySqlDB(MySqlconn, sql)
            End If
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Nothing runs when the form loads, so neither connection exists until the user uses the two
    ''' buttons.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
