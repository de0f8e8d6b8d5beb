/*
 * Drives the execsql database tool through its own controls. The constructor recreates the
 * postooltest database from pos.sql plus extra tables and rows, points CNN.DBname and
 * GlobalLib.connStr at it, shows the window, and logs in by typing the password and clicking
 * button6. Private controls are reached by reflection through Field. Click wraps each button press
 * in a MessageBoxes that records and answers dialogs, and Choose fills in a file or folder dialog
 * when one appears. Each test gets a fresh temp folder, deleted in Dispose, and the tests run one
 * at a time because they share one database and one running server.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using MySql.Data.MySqlClient;
using Tests;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace postool.Tests
{
    /// <summary>
    /// The database tool's buttons, clicked on its own window against a database of the tests' own
    /// on the local server, made anew from the shipped POS schema and reached as the administrator;
    /// the file dialogs are answered as a user would.
    /// </summary>
    public class ExecsqlTests : IDisposable
    {
        private const string Database = "postooltest";
        /// <summary>
        /// Execute swaps the database name inside this string to connect to another database when
        /// needed.
        /// </summary>
        private const string Root = "server=127.0.0.1;user id=root;password=PASSWORD_PLACEHOLDER;database=" + Database + ";Allow Zero Datetime=true";
        private readonly execsql tool = new execsql();
        /// <summary>
        /// A unique folder per test instance keeps one test's files from meeting another's.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), "postool" + Guid.NewGuid().ToString("N"));

        public ExecsqlTests()
        {
            Directory.CreateDirectory(folder);
            // The file dialogs first open on the desktop folder, and stop on a message when it is missing.
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop));
            // The tables that UPdateDataBase adds and the order clean-up empties, as test data.
            Execute("DROP DATABASE IF EXISTS " + Database + "; CREATE DATABASE " + Database + "; USE " + Database + ";"
                + File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pos.sql"))
                + "CREATE DATABASE IF NOT EXISTS jalnotolog; CREATE TABLE IF NOT EXISTS suborders (OrderID INT); CREATE TABLE IF NOT EXISTS cashierloginfo (logid INT);"
                + "CREATE TABLE IF NOT EXISTS cashieropeninfo (OrderID INT); CREATE TABLE IF NOT EXISTS credittransinfomps (InvoiceID INT);"
                + "CREATE TABLE IF NOT EXISTS splitinfor (orderID INT);"
                + "INSERT INTO zipmap VALUES ('10001', 'New York', 5), ('10002', 'Albany', 6);"
                + "INSERT INTO employee (staffID, Fname, password) VALUES (0, 'Boss', 'b0ss'), (1, 'Ann', 'x');"
                + "INSERT INTO orders (OrderID, locked) VALUES (1, 1), (2, 1);", "mysql");
            // These are static fields, so the settings carry to every execsql window the test
            // makes and stay until a test changes them.
            CNN.DBname = Database;
            GlobalLib.connStr = Root;
            tool.Show();
            // Logging in here means every test starts with the tool connected and its table list
            // filled.
            Field<TextBox>("textBox2").Text = "PASSWORD_PLACEHOLDER";
            Click("button6");
        }

        public void Dispose()
        {
            // Deleting the folder recursively removes everything the test wrote into it.
            tool.Dispose();
            Directory.Delete(folder, true);
        }

        private static void Execute(string sql, string database = Database)
        {
            // With "mysql" passed, Replace makes the connection open on the server's own mysql
            // database, so it works while postooltest does not yet exist.
            using (var conn = new MySqlConnection(Root.Replace(Database, database)))
            {
                conn.Open();
                new MySqlCommand(sql, conn).ExecuteNonQuery();
            }
        }

        private static DataTable Query(string sql)
        {
            var table = new DataTable();
            using (var conn = new MySqlConnection(Root))
            {
                conn.Open();
                // DataTable.Load reads the whole reader before the using block closes the
                // connection.
                table.Load(new MySqlCommand(sql, conn).ExecuteReader());
            }
            return table;
        }

        private static T Field<T>(execsql window, string name)
        {
            // The controls are private fields of execsql, found by name with non-public instance
            // binding. A wrong name gives a null FieldInfo and so a NullReferenceException.
            return (T)typeof(execsql).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(window);
        }

        private T Field<T>(string name)
        {
            return Field<T>(tool, name);
        }

        /// <summary>
        /// Clicks the button, answers its message boxes and hands any other window to onForm;
        /// returns the messages shown.
        /// </summary>
        private List<string> Click(string button, Action<Form> onForm = null, params DialogResult[] answers)
        {
            // PerformClick returns only after the handler ends. Any modal box it opens runs its
            // own message loop, in which the poll timer ticks and answers it: answers are used in
            // order, then OK.
            using (var boxes = new MessageBoxes(answers) { OnForm = onForm })
            {
                Field<Button>(button).PerformClick();
                // Texts is taken before Dispose stops the timer, and the list stays readable
                // afterwards.
                return boxes.Texts;
            }
        }

        /// <summary>
        /// Picks the path in the file or folder dialog the program opened.
        /// </summary>
        private static Action<Form> Choose(string path)
        {
            return form =>
            {
                // The dialog object is held in the form's private owner field. Get looks in the
                // base type first and then in the type itself, since the field may be declared on
                // either.
                object dialog = form.GetType().GetField("owner", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
                FieldInfo Get(string name) => dialog.GetType().BaseType.GetField(name, BindingFlags.NonPublic | BindingFlags.Instance)
                    ?? dialog.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance);
                // A file dialog gets the path typed into its name box and its open or save button
                // pressed, as a user would. A folder dialog gets the path set directly and is
                // closed with OK.
                if (dialog is FileDialog)
                {
                    ((ComboBox)Get("fileNameComboBox").GetValue(dialog)).Text = path;
                    ((Button)Get("openSaveButton").GetValue(dialog)).PerformClick();
                }
                else
                {
                    Get("selectedPath").SetValue(dialog, path);
                    form.DialogResult = DialogResult.OK;
                }
            };
        }

        private DataTable Grid()
        {
            // The grid's data source is the DataTable the tool last loaded, so checks read data
            // rather than cells.
            return (DataTable)Field<DataGridView>("dataGridView1").DataSource;
        }

        private static void ClickCell(DataGridView grid, int row)
        {
            grid.CurrentCell = grid.Rows[row].Cells[0];
            // OnCellClick is protected, so it is invoked by reflection to raise CellClick as a
            // mouse click would. CurrentCell is set first so the tool sees the same row selected.
            typeof(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(grid, new object[] { new DataGridViewCellEventArgs(0, row) });
        }

        private void Run(string sql)
        {
            // button2 is the tool's execute button; any message boxes are answered OK.
            Field<TextBox>("textBox1").Text = sql;
            Click("button2");
        }

        [Fact]
        public void ConnectRefusesAWrongPasswordThenShowsTheToolsAndTables()
        {
            var again = new execsql();
            again.Show();
            using (var boxes = new MessageBoxes())
            {
                Field<TextBox>(again, "textBox2").Text = "wrong";
                Field<Button>(again, "button6").PerformClick();
                // A second window is used so the shared tool stays logged in. The wrong password
                // yields exactly one failure message.
                Assert.Equal("Connect to MySQL: Failure.", boxes.Texts.Single());
            }
            again.Dispose();

            // tool, logged in by the constructor, shows its tools group and the test database's
            // tables.
            Assert.True(tool.groupBox1.Visible);
            Assert.Contains("zipmap", Field<ListBox>("listBox1").Items.Cast<string>());
        }

        [Fact]
        public void ATableSelectUpdateAndInsertShowTheirTable()
        {
            Field<ListBox>("listBox1").SelectedItem = "zipmap";
            // Selecting a table in the list writes its full select into the statement box.
            Assert.Equal("select * from zipmap", Field<TextBox>("textBox1").Text);
            Run("select * from zipmap where charge > 5");
            Assert.Equal("Albany", Grid().Rows.Cast<DataRow>().Single()["cityname"]);

            Run("update zipmap set charge = 9 where zipcode = '10001'");
            // After an update or insert the grid is refilled with the whole table the statement
            // names: here both rows, with charges 9 and 6.
            Assert.Equal(new object[] { 9, 6 }, Grid().Rows.Cast<DataRow>().Select(r => r["charge"]));
            Run("insert into zipmap values ('10003', 'Troy', 7)");
            Assert.Equal(3, Grid().Rows.Count);
            Assert.Equal("zipmap", tool.tableName);
        }

        [Fact]
        public void EditsAreSavedDeletedOrDiscarded()
        {
            Run("select * from zipmap order by zipcode");
            var grid = Field<DataGridView>("dataGridView1");
            // The edit goes through the editing control and EndEdit. The current cell then moves
            // to the other row, leaving the edited one as a user would before saving.
            grid.CurrentCell = grid.Rows[0].Cells["cityname"];
            grid.BeginEdit(true);
            grid.EditingControl.Text = "Manhattan";
            grid.EndEdit();
            grid.CurrentCell = grid.Rows[1].Cells[0];
            Click("btTbSave");
            Assert.Equal("Manhattan", Query("select cityname from zipmap where zipcode = '10001'").Rows[0][0]);

            Run("select * from zipmap order by zipcode");
            // ClickCell selects the second row so btDelDate deletes it. The deletion reaches the
            // database only with btTbSave.
            ClickCell(grid, 1);
            Click("btDelDate");
            Click("btTbSave");
            Assert.Equal(1, Query("select * from zipmap").Rows.Count);

            Run("select * from zipmap");
            ClickCell(grid, 0);
            Click("btDelDate");
            // Discarding asks for confirmation. Answering Yes brings back the deleted row, so the
            // grid again holds its one row.
            Assert.Equal("您是否真的要放弃已修改的数据！", Click("btDisChange", null, DialogResult.Yes).Single());
            Assert.Equal(1, Grid().Rows.Count);
        }

        [Fact]
        public void ASqlFileRunsLineByLineUnlessItSetsTheMode()
        {
            string file = Path.Combine(folder, "changes.sql");
            // The blank line between statements is skipped and each line runs as its own
            // statement, so the charges become 1, 1 and the new 2.
            File.WriteAllText(file, "update zipmap set charge = 1\n\ninsert into zipmap values ('10009', 'Utica', 2)\n");
            Assert.Empty(Click("btExecSql", Choose(file)));
            Assert.Equal(new object[] { 1, 1, 2 }, Query("select charge from zipmap order by zipcode").Rows.Cast<DataRow>().Select(r => r[0]));

            File.WriteAllText(file, "/*!40101 SET NAMES utf8 */;\n");
            // A file that sets names is refused with a message box. A file that sets SQL_MODE
            // makes ExeclsqlFile return false.
            Assert.Equal("SQL File is InValid.", Click("btExecSql", Choose(file)).Single());
            File.WriteAllText(file, "SET SQL_MODE=''\n");
            Assert.False(tool.ExeclsqlFile(file));
        }

        [Fact]
        public void BossPasswordUnlockAllAndOrderCleanUp()
        {
            // btBossPw shows the password of employee 0, inserted by the constructor.
            Assert.Equal("b0ss", Click("btBossPw").Single());
            Click("btUnLockAll");
            Assert.Equal(0, Query("select * from orders where locked <> 0").Rows.Count);

            // btInit asks first, and the default OK answer lets it go ahead. It empties orders and
            // logs each truncation with a row count into textBox2, as the splitinfor line shows.
            Assert.Equal(new[] { "Do you sure to Init Tables , Some date will be lost ?", "Init Table: OK ." }, Click("btInit"));
            Assert.Equal(0, Query("select * from orders").Rows.Count);
            Assert.Contains("truncate table splitinfor ;(test: 0 rows )", Field<TextBox>("textBox2").Text);
        }

        [Fact]
        public void StopAndStartTheServer()
        {
            // textBox3 is expected to hold the folder of the running mysqld executable.
            Assert.Equal(Path.GetDirectoryName(Process.GetProcessesByName("mysqld")[0].MainModule.FileName), Field<TextBox>("textBox3").Text);
            Click("btStopMysql");
            Assert.Empty(Process.GetProcessesByName("mysqld"));
            // The buttons toggle: after a stop only start is enabled, and after a start only stop.
            Assert.Equal(new[] { true, false }, new[] { Field<Button>("btStartMysql").Enabled, Field<Button>("btStopMysql").Enabled });
            Click("btStartMysql");
            Assert.Single(Process.GetProcessesByName("mysqld"));
            Assert.Equal(new[] { false, true }, new[] { Field<Button>("btStartMysql").Enabled, Field<Button>("btStopMysql").Enabled });
        }

        [Fact]
        public void BackupRestoreAndExports()
        {
            string backup = Path.Combine(folder, "backup.sql");
            // The backup must pass CNN.TestFile, that is, hold a USE of the test database.
            // Emptying zipmap afterwards lets the restore be seen bringing its two rows back.
            Assert.StartsWith("数据库已成功备份到 ", Click("btBackup", Choose(backup)).Single());
            Assert.True(CNN.TestFile(backup));
            Execute("DELETE FROM zipmap");

            string other = Path.Combine(folder, "other.sql");
            File.WriteAllText(other, "select 1;");
            // A file without that USE line is refused with one message. The real backup is
            // confirmed with Yes, and the last message reports that the restore finished.
            Assert.Equal("所选择的文件不是属于数据库 Jalnoto 的备份资料！", Click("btRestoredb", Choose(other)).Single());
            Assert.Equal("数据库还原完成！", Click("btRestoredb", Choose(backup), DialogResult.Yes).Last());
            Assert.Equal(2, Query("select * from zipmap").Rows.Count);

            string none = Path.Combine(folder, "none.sql");
            // With no table selected, the export stops with a message and writes no file.
            Assert.Equal("请先选择要导出的表。", Click("btOutTables", Choose(none)).Single());
            Assert.False(File.Exists(none));

            // With multi-select on, adding, removing and re-adding the two tables leaves both
            // zipmap and employee selected.
            Field<CheckBox>("chMultSele").Checked = true;
            var tables = Field<ListBox>("listBox1");
            tables.SelectedItems.Add("zipmap");
            tables.SelectedItems.Add("employee");
            tables.SelectedItems.Remove("employee");
            tables.SelectedItems.Remove("zipmap");
            tables.SelectedItems.Add("zipmap");
            tables.SelectedItems.Add("employee");
            // A row that holds the database's name stays as it is.
            Execute("INSERT INTO zipmap VALUES ('10003', '" + Database + "', 1)");
            // Each export gets its own file in the temp folder, named after its button.
            foreach (var export in new[] { "btOutTables", "btOutPhone", "btOutMenu" })
                Click(export, Choose(Path.Combine(folder, export + ".sql")));
            string exported = File.ReadAllText(Path.Combine(folder, "btOutTables.sql"));
            Assert.Contains("CREATE TABLE `employee`", exported);
            Assert.Contains("('10003','" + Database + "',1)", exported);
            // Exactly one USE line is expected, though the database name also appears in the
            // inserted row.
            Assert.Single(System.Text.RegularExpressions.Regex.Matches(exported, "USE `" + Database + "`;"));
            // btOutPhone and btOutMenu export their own sets of tables, checked here by one table
            // each.
            Assert.Contains("CREATE TABLE `customernotes`", File.ReadAllText(Path.Combine(folder, "btOutPhone.sql")));
            Assert.Contains("CREATE TABLE `submenu`", File.ReadAllText(Path.Combine(folder, "btOutMenu.sql")));
        }

        [Fact]
        public void UserPrivilegesAreDroppedAndSetOnceForTheToolsOwnLogin()
        {
            // The accounts are made for the database the tool works on, here jalnoto, as the setup
            // makes them; the tool then logs in with its own connection and lists its tables.
            CNN.DBname = "jalnoto";
            // The deletion is checked both through the message and by querying mysql.user
            // directly.
            Assert.Equal("两用户已删除。", Click("btDelUser").Last());
            Assert.Equal(0, Query("select * from mysql.user where user in ('jalnoto', 'jalnotolog')").Rows.Count);
            Assert.Equal(new[] { "用户名:  jalnoto 创建完成，并已设置权限 。", "用户名:  jalnotolog 创建完成，并已设置权限 。" }, Click("btuser"));
            // Clicking again finds both accounts present and only sets their privileges, with a
            // different message for each account.
            Assert.Equal(new[] { "用户名:  jalnoto 已存在并已设置权限。", "用户名:  jalnotolog 已存在并已设置权限。" }, Click("btuser"));

            // builtconstr with an empty server rebuilds GlobalLib.connStr into the tool's own
            // login string, replacing the administrator one the constructor set. The new window
            // must then log in with no message box.
            GlobalLib.builtconstr("", ref GlobalLib.connStr);
            var again = new execsql();
            again.Show();
            using (var boxes = new MessageBoxes())
            {
                Field<TextBox>(again, "textBox2").Text = "PASSWORD_PLACEHOLDER";
                Field<Button>(again, "button6").PerformClick();
                Assert.Empty(boxes.Texts);
            }
            Assert.Contains("zipmap", Field<ListBox>(again, "listBox1").Items.Cast<string>());
            again.Dispose();
        }

        [Fact]
        public void PhoneAddressFilesFillTheCustomerTable()
        {
            string csv = Path.Combine(folder, "csv");
            Directory.CreateDirectory(csv);
            // These rows cover quoting, a repeated line and a backslash. The apostrophe comes back
            // as a space, the repeated Cy line is stored once, the backslash survives, phone
            // numbers lose their dashes, and the trailing blank line adds no row.
            File.WriteAllText(Path.Combine(csv, "a.csv"), "name,street,city,state,zip,phone\n"
                + "\"O'Brien\",1 Main St,Springfield,IL,62701,217-555-0100\n"
                + "Cy,4 Ash St,Springfield,IL,62701,217-555-0103\n"
                + "Cy,4 Ash St,Springfield,IL,62701,217-555-0103\n"
                + "Back\\Slash,2 Elm St,Springfield,IL,62702,217-555-0101\n\n");
            File.WriteAllText(Path.Combine(csv, "b.csv"), "name,street,city,state,zip,phone\nAnn,3 Oak St,Urbana,IL,61801,217-555-0102\n");
            // The folder dialog is answered with the csv folder, and both files in it are read.
            var texts = Click("btReadPhoneNum", Choose(csv));
            Assert.Equal("完成.共导入 2 个文件,共 4个记录。", texts.Last());
            var rows = Query("select Name, Street, phone1 from customer order by CustomerID").Rows.Cast<DataRow>().Select(r => r[0] + "|" + r[1] + "|" + r[2]);
            // Rows are ordered by CustomerID, so they follow the file order, a.csv then b.csv.
            Assert.Equal(new[] { "O Brien|1 Main St|2175550100", "Cy|4 Ash St|2175550103", "Back\\Slash|2 Elm St|2175550101", "Ann|3 Oak St|2175550102" }, rows);
        }

        [Fact]
        public void CloseEndsTheTool()
        {
            // btReturn closes the window. Because it was shown modelessly, closing it also
            // disposes it.
            Click("btReturn");
            Assert.True(tool.IsDisposed);
        }
    }
}
