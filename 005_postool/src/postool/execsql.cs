/*
 * A password-gated maintenance form for a MySQL database. It runs typed SQL and shows the affected
 * table in a grid where rows can be edited, deleted and saved back. It also builds mysqldump and
 * mysql command lines for full, per-table and fixed-list exports and for restores, and hands them
 * to CNN.StartCmd. Nothing is reachable until button6_Click matches the typed text against
 * CNN.UserPass, reveals the working controls and loads the table list. Grid editing shares three
 * fields: ExecSqlComm sets tableName and CurrDT, button2_Click records txtSqlComm, and
 * btTbSave_Click and btDisChange_Click reuse all three to save or reload. Other buttons start or
 * stop the MySQL service, find its folder from the running server process, create or drop two
 * fixed accounts, empty a fixed set of order tables, and turn comma-separated text files into a
 * customer import script.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Net;
using System.Text;
using System.Windows.Forms;
using MySql.Data.MySqlClient;
using System.IO;
using System.Runtime.InteropServices;

namespace postool
{
	public class execsql : System.Windows.Forms.Form
    {
        internal System.Windows.Forms.GroupBox gbDatePeriod;
        /// <summary>
        /// Holds the statement that button2_Click runs; listBox1 selections and the preset buttons
        /// write into it.
        /// </summary>
        private System.Windows.Forms.TextBox textBox1;
        internal System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.DataGridView dataGridView1;
        /// <summary>
        /// Serves first as the masked password entry checked by button6_Click, and later as the log
        /// that btInit_Click appends its truncation results to.
        /// </summary>
        private System.Windows.Forms.TextBox textBox2;
        private System.Windows.Forms.Button button6;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.ListBox listBox1;
        private System.Windows.Forms.CheckBox chMultSele;
        protected System.Windows.Forms.Button btOutTables;
        private System.Windows.Forms.Button btDelDate;
        private System.Windows.Forms.Button btDisChange;
        private System.Windows.Forms.Button btTbSave;
        protected System.Windows.Forms.Button btOutMenu;
        protected System.Windows.Forms.Button btOutPhone;
        protected System.Windows.Forms.Button btDelUser;
        protected System.Windows.Forms.Button btuser;
        protected System.Windows.Forms.Button btRestoredb;
        protected System.Windows.Forms.Button btBackup;
        protected System.Windows.Forms.Button btUnLockAll;
        protected System.Windows.Forms.Button btReadPhoneNum;
        protected System.Windows.Forms.Button btInit;
        protected System.Windows.Forms.Button btReturn;
        protected System.Windows.Forms.Button btBossPw;
        protected System.Windows.Forms.Button btExecSql;
        private System.Windows.Forms.Button button2;
        protected System.Windows.Forms.Button btStopMysql;
        protected System.Windows.Forms.Button btStartMysql;
        private System.Windows.Forms.Label label3;
        /// <summary>
        /// MySQL program folder, filled by setpath and editable by hand; every dump, restore and
        /// import command runs with this folder plus a trailing backslash as its path.
        /// </summary>
        private System.Windows.Forms.TextBox textBox3;
        private System.Windows.Forms.Label label2;

        [DllImport("Psapi.dll")]
        public static extern uint GetModuleFileNameEx(IntPtr handle, IntPtr hModule,
                                                    StringBuilder lpszFileName, uint nSize);
        /// <summary>
        /// Returns the executable path in kernel device form, with a \Device\HarddiskVolumeN prefix
        /// instead of a drive letter; setpath uses it when MainModule cannot be read.
        /// </summary>
        [DllImport("psapi.dll", SetLastError = true)]
        public static extern int GetProcessImageFileName
                                (IntPtr hProcess, StringBuilder lpImageFileName, int nSize);
        /// <summary>
        /// Last statement run from textBox1, kept so that saving or discarding edits can rebuild
        /// the same query that filled CurrDT.
        /// </summary>
        private string txtSqlComm = "";
        public int configtype = 0;
        /// <summary>
        /// Table name that ExecSqlComm pulled out of the last statement; an empty value keeps
        /// btTbSave_Click and btDisChange_Click from doing anything.
        /// </summary>
        public string tableName = "";
        /// <summary>
        /// Table bound to dataGridView1. ExecSqlComm replaces it on every query, and the grid's
        /// edits and deletions collect in it until btTbSave_Click writes them.
        /// </summary>
        private System.Data.DataTable CurrDT = new System.Data.DataTable();
        /// <summary>
        /// Gets the customer table's columns from btReadPhoneNum_Click and is then used by
        /// ImportFile as a per-file staging buffer for parsed records.
        /// </summary>
        private DataTable DtCustInfo = new DataTable();
        private System.ComponentModel.IContainer components = null;

		public execsql()
		{
			this.InitializeComponent();

		}

		/// <summary>
		/// Runs the statement on a fresh connection, then works out which table it touched and
		/// shows that whole table, or the select itself, in the grid. For example, "delete from
		/// orders where id=3" is executed, "orders" is taken as tableName, and "select * from
		/// orders" fills CurrDT.
		/// </summary>
		private void ExecSqlComm(string sqlcomm)
		{
			// Unbinding first leaves the grid empty when no table name can be found below.
			this.dataGridView1.DataSource = null;

			IDbConnection MyConnection = new MySqlConnection();
			MyConnection.ConnectionString = GlobalLib.connStr;
			MyConnection.Open();

			try
			{
				// Empty text is not executed. A failure is only shown, and the table lookup below
				// still runs, so the grid shows the table as it now stands.
				if(sqlcomm.Length>0)GlobalLib.UpdateDB(MyConnection, sqlcomm);
			}
			catch (System.Exception ex)
			{
				MessageBox.Show(ex.Message);
			}

			// Checked in this order: " from ", then "update ", then " into ". An update whose text
			// contains " from " therefore takes this first branch.
			int k = sqlcomm.ToLower().IndexOf(" from ");
			if(k != (-1))
			{
				// k+5 lands on the space after "from". For "select * from customer where id=1" the
				// rest trims to "customer where id=1" and is cut at the first space to "customer".
				tableName=sqlcomm.Substring(k+5);
				tableName=tableName.Trim();
				int k1=tableName.IndexOf(' ');
				if(k1!=(-1))
				{
					tableName=tableName.Substring(0,k1);
				}

				// A statement containing "select" anywhere is re-run as written so the grid shows
				// its own result. Any other statement is replaced by a full select of the table.
				int k2 = sqlcomm.ToLower().IndexOf("select") ; 
				if(k2 != (-1))
				{
					//本来就是select语句,则不需要再产生
				}
				else
				{
					sqlcomm = "select * from "+tableName;
				}

				// A new table each time drops any unsaved grid edits from the previous query.
				CurrDT = new DataTable();
				GlobalLib.TableFill(MyConnection, sqlcomm, ref CurrDT);	
				this.dataGridView1.DataSource = CurrDT;
			}
			else
			{
				// "update orders set locked = 0" gives k = 0; Substring(6) is " orders set locked
				// = 0", which trims and cuts to "orders".
				k = sqlcomm.ToLower().IndexOf("update ");
				if(k != (-1))
				{
					tableName=sqlcomm.Substring(k+6);
					tableName=tableName.Trim();
					int k1=tableName.IndexOf(' ');
					if(k1!=(-1))
					{
						tableName=tableName.Substring(0,k1);
					}

					sqlcomm = "select * from "+tableName;

					CurrDT = new DataTable();
					GlobalLib.TableFill(MyConnection, sqlcomm, ref CurrDT);	
					this.dataGridView1.DataSource = CurrDT;
				}
				else
				{
					// k+5 again lands on the space after the keyword, so "insert into customer
					// values (…)" yields "customer". When none of the three keywords appears,
					// tableName keeps its previous value and the grid stays empty.
					k = sqlcomm.ToLower().IndexOf(" into ");
					if(k != (-1))
					{
						tableName=sqlcomm.Substring(k+5);
						tableName=tableName.Trim();
						int k1=tableName.IndexOf(' ');
						if(k1!=(-1))
						{
							tableName=tableName.Substring(0,k1);
						}

						sqlcomm = "select * from "+tableName;

						CurrDT = new DataTable();
						GlobalLib.TableFill(MyConnection, sqlcomm, ref CurrDT);	
						this.dataGridView1.DataSource = CurrDT;
					}
				}

			}

			MyConnection.Close();
		}

		/// <summary>
		/// Puts a fixed statement into textBox1 and runs it through button2_Click, so it is also
		/// stored in txtSqlComm for later saves.
		/// </summary>
		private void button3_Click(object sender, System.EventArgs e)
		{
			this.textBox1.Text = "select * from buffetconfig ";
			this.button2_Click(sender,e);
		}

		/// <summary>
		/// Clears the locked flag on every order with a positive id; the update branch of
		/// ExecSqlComm then shows the orders table.
		/// </summary>
		private void button4_Click(object sender, System.EventArgs e)
		{
			this.textBox1.Text = "update orders set locked = 0 where orderid > 0 ";
			this.button2_Click(sender,e);
		}

		/// <summary>
		/// Loads the employee table into the grid through the same path as a typed statement.
		/// </summary>
		private void button5_Click(object sender, System.EventArgs e)
		{
			this.textBox1.Text = "select * from employee ";
			this.button2_Click(sender,e);
		}

		/// <summary>
		/// Runs a text file through ExecSqlComm one line at a time, with each non-blank line
		/// treated as a complete statement. Returns false for an unreadable file or for one
		/// containing dump-style lines. Lines before the rejected one have already been executed by
		/// then.
		/// </summary>
		public bool ExeclsqlFile(string strPath)
		{
			try
			{
				FileStream MyFileStream = new FileStream(strPath, FileMode.Open, FileAccess.Read);
				StreamReader MyStreamReader = new StreamReader(MyFileStream,Encoding.ASCII);
				for(string strSql=MyStreamReader.ReadLine();strSql != null ;strSql=MyStreamReader.ReadLine())
				{
					if ( strSql.IndexOf("SQL_MODE=") != (-1) 
						|| strSql.IndexOf("/*!") != (-1))
					{
						MyStreamReader.Close();
						MyFileStream.Close();
						return false;
					}

					if (strSql.Trim() != "")
					{
						this.ExecSqlComm(strSql.Trim());
						// Repainting and pausing one second per statement lets each result be seen
						// in the grid before the next one replaces it.
						this.Refresh();
						System.Threading.Thread.Sleep(1000);
					}
				}
				MyStreamReader.Close();
				MyFileStream.Close();
				return true;
			}
			catch
			{
				// Reached when the file cannot be opened or read, and also when an exception
				// escapes ExecSqlComm, for example from a failed connection.
				MessageBox.Show("不能读取指定文件");
				return false;
				
			}
		}

		/// <summary>
		/// Unlocks the form when the typed text equals CNN.UserPass. No database connection is
		/// attempted here, despite the wording of the failure message.
		/// </summary>
		private void button6_Click(object sender, System.EventArgs e)
		{
			if(textBox2.Text == CNN.UserPass)
			{
				this.button6.Visible = false;
				this.textBox2.Visible = false;
				this.label1.Visible = false;
				this.groupBox1.Visible=true;
				this.button2.Visible=true;
				// Loads the table list and the server state only after the working controls are
				// visible.
				this.startLoad();
			}
			else
			{
				MessageBox.Show("Connect to MySQL: Failure.");
			}
		}

		/// <summary>
		/// Fills listBox1 with the database's table names and sets the start/stop buttons and
		/// textBox3 from whether a mysqld process is running.
		/// </summary>
		private void startLoad()
		{
			string sqlComd="Show Tables";
 
			try
			{
                System.Data.DataTable dt = CNN.GetStructionInfo(sqlComd);
				for(int i=0;i<dt.Rows.Count;i++)
				{
					// Expects the table returned by CNN.GetStructionInfo to carry a "Name" column.
					// Any failure here is swallowed, which leaves the list empty.
					this.listBox1.Items.Add(dt.Rows[i]["Name"].ToString());
				}
			}
			catch{}

            Process[] mys = Process.GetProcessesByName("mysqld");
            // Exactly one of the two buttons is enabled: start when no mysqld process exists, stop
            // when at least one does.
            this.btStartMysql.Enabled = mys.Length == 0;
            this.btStopMysql.Enabled = mys.Length > 0;
            setpath(mys);
		}

		private void listBox1_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// In multi-select mode SelectedItem is the first selected entry, so textBox1 shows a
			// select of that table only.
			if (this.listBox1.SelectedItem != null) // none is left after the last one is deselected
				this.textBox1.Text = "select * from " + this.listBox1.SelectedItem.ToString();
		}

		private void execsql_Load(object sender, System.EventArgs e)
		{
		}

		/// <summary>
		/// Same statement as button4_Click: clears the locked flag on all orders with a positive id
		/// and then shows the orders table.
		/// </summary>
		private void btUnLockAll_Click(object sender, System.EventArgs e)
		{
			this.textBox1.Text = "update orders set locked = 0 where orderid > 0 ";
			this.button2_Click(sender,e);
		}

		/// <summary>
		/// Lets the user pick a .sql file and runs it line by line through ExeclsqlFile; a refused
		/// or unreadable file produces the invalid-file message.
		/// </summary>
		private void btExecSql_Click(object sender, System.EventArgs e)
		{

			OpenFileDialog MyopenFileDlg2 = new OpenFileDialog();
			MyopenFileDlg2.DefaultExt = "TXT";
			MyopenFileDlg2.Filter = "*文本文件(*.sql)|*.sql";
			if (MyopenFileDlg2.ShowDialog() == DialogResult.OK)
			{
				if ( !ExeclsqlFile(MyopenFileDlg2.FileName))
				{
					MessageBox.Show("SQL File is InValid.");
				}
			}
			else
			{
				// Cancelling the file dialog also reports a read failure.
				MessageBox.Show("Read SQL File: Failure");
			}
		}

		private void btReturn_Click(object sender, System.EventArgs e)
		{
			this.Close();
		}

		/// <summary>
		/// Runs whatever is in textBox1 and remembers it in txtSqlComm for later saving or
		/// discarding.
		/// </summary>
		private void button2_Click(object sender, System.EventArgs e)
		{
			// The grid is about to be rebound to a new table, so save, delete and discard are
			// disabled until the user edits or clicks in it again.
			this.btTbSave.Enabled = false;
			this.btDelDate.Enabled = false;
			this.btDisChange.Enabled = false;
			string sqlcomm = this.textBox1.Text.Trim();
			
			txtSqlComm = sqlcomm;
			ExecSqlComm(sqlcomm);
		}

		/// <summary>
		/// Reads the password column of the employee row whose staffid is 0 and shows it in a
		/// message box.
		/// </summary>
		private void btBossPw_Click(object sender, System.EventArgs e)
		{
			IDbConnection MyConnection = new MySqlConnection();
			MyConnection.ConnectionString = GlobalLib.connStr;
			MyConnection.Open();

			string bossPw = "";
            string sql = "select password from employee where staffid = 0";
			GlobalLib.readfill(MyConnection,ref bossPw,sql);
			
			MyConnection.Close();

			MessageBox.Show(bossPw);
		}

		private void chMultSele_CheckedChanged(object sender, System.EventArgs e)
		{
			// Switches listBox1 between single selection and click-to-toggle multiple selection;
			// btOutTables_Click exports every selected entry.
			this.listBox1.SelectionMode = this.chMultSele.Checked ? SelectionMode.MultiSimple : SelectionMode.One; 
		}

        /// <summary>
        /// Issues "net start mysql" through CNN.Execute, then rechecks for a mysqld process to set
        /// the buttons and the folder.
        /// </summary>
        private void btStartMysql_Click(object sender, EventArgs e)
        {
            CNN.Execute("net start mysql", 1);
                 
            Process[] mys = Process.GetProcessesByName("mysqld");
            this.btStartMysql.Enabled = mys.Length == 0;
            this.btStopMysql.Enabled = mys.Length > 0;
            setpath(mys);
        }

        /// <summary>
        /// Puts the folder of the first running server process into textBox3. It tries mysqld first
        /// and falls back to mysqld-nt. If neither process runs, textBox3 keeps whatever it held
        /// before.
        /// </summary>
        private void setpath(Process[] proces)
        {
            if (proces.Length > 0)
            {
                try
                {
                   // Reading MainModule can throw, for example when the process belongs to another
                   // user or bitness; the catch then asks the system for the image path instead.
                   this.textBox3.Text = Path.GetDirectoryName(proces[0].MainModule.FileName);
                }
                catch 
                {
                   StringBuilder sm = new StringBuilder(255);
                   IntPtr ptr = proces[0].Handle;
                   GetProcessImageFileName(ptr, sm, 255);
                   // The device path is turned into a folder by dropping the file name and mapping
                   // volumes 1 to 4 onto C: to F:. For example,
                   // \Device\HarddiskVolume2\mysql\bin\mysqld.exe becomes D:\mysql\bin. Any other
                   // volume number stays in device form.
                   this.textBox3.Text = sm.ToString().Replace("\\mysqld.exe", "")
                                                               .Replace("\\Device\\HarddiskVolume1", "C:")
                                                               .Replace("\\Device\\HarddiskVolume2", "D:")
                                                               .Replace("\\Device\\HarddiskVolume3", "E:")
                                                               .Replace("\\Device\\HarddiskVolume4", "F:");
                }
            }
            else
            {
                // With only mysqld-nt running, both start and stop are hidden, since they act on
                // the mysqld process name and the mysql service.
                Process[] mysnt = Process.GetProcessesByName("mysqld-nt");
                if (mysnt.Length > 0)
                {
                this.btStartMysql.Enabled = false;
                this.btStopMysql.Enabled = false;
                this.btStartMysql.Visible = false ;
                this.btStopMysql.Visible = false;
                
                    try
                    {
                        // Removing the file name from the full path leaves the folder.
                        this.textBox3.Text = mysnt[0].MainModule.FileName.Replace("\\mysqld-nt.exe", "");
                    }
                    catch 
                    {
                        StringBuilder sm = new StringBuilder(255);
                        IntPtr ptr = mysnt[0].Handle;
                        GetProcessImageFileName(ptr, sm, 255);
                        this.textBox3.Text = sm.ToString().Replace("\\mysqld-nt.exe", "")
                                                               .Replace("\\Device\\HarddiskVolume1", "C:")
                                                               .Replace("\\Device\\HarddiskVolume2", "D:")
                                                               .Replace("\\Device\\HarddiskVolume3", "E:")
                                                               .Replace("\\Device\\HarddiskVolume4", "F:");
                    }
                }
            }
        }

        /// <summary>
        /// Issues "net stop mysql", then refreshes the buttons and folder the same way as starting.
        /// </summary>
        private void btStopMysql_Click(object sender, System.EventArgs e)
        {
            CNN.Execute("net stop mysql", 1);
            Process[] mys = Process.GetProcessesByName("mysqld");
            this.btStartMysql.Enabled = mys.Length == 0;
            this.btStopMysql.Enabled = mys.Length > 0;
            setpath(mys);
        }
		
		#region 数据库备份和还原

		/// <summary>
		/// Dumps the whole database to a file the user names, by running mysqldump from the folder
		/// in textBox3.
		/// </summary>
		private void btBackup_Click(object sender, System.EventArgs e)
		{
			string strFilePath="";
			try
			{
				StringBuilder strCmd = new StringBuilder();
				StringBuilder strInitValue = new StringBuilder();
				// The suggested file name is the database name followed by the 14-digit local time
				// from yyyyMMddHHmmss, with no extension added.
				strInitValue.AppendFormat(CNN.DBname+"{0}",System.DateTime.Now.ToString("yyyyMMddHHmmss"));
				string strInit=strInitValue.ToString();
				SaveFileDialog MysaveFileDlg2=new SaveFileDialog();
				MysaveFileDlg2.AddExtension	= false;
				MysaveFileDlg2.CheckFileExists=false;
				MysaveFileDlg2.CheckPathExists= false;
				MysaveFileDlg2.FileName=strInit;
				if(MysaveFileDlg2.ShowDialog() == DialogResult.OK)
				{
					//三台服务器之间拷贝还是有问题暂不加参数 –add-drop-table
					string strFileName=MysaveFileDlg2.FileName; 
					// --databases makes the dump include the database's own create and use
					// statements. -r writes the output to the chosen file, quoted so that paths
					// with spaces survive. The port is fixed at 3306.
					strCmd.AppendFormat("mysqldump --quick --host=" + CNN.ServerName + 
						" --default-character-set="+CNN.ServerCode+" --lock-tables --verbose --opt --complete-insert --force --port=3306 --user=" 
						+ CNN.UserName + " --password=" + CNN.UserPass + " --databases "
						+ CNN.DBname
						+ " -r \"{0}\"",strFileName);
					string cmdComm=strCmd.ToString();

					strFilePath=textBox3.Text.Trim()+"\\";	
					CNN.StartCmd(strFilePath,cmdComm);
					MessageBox.Show("数据库已成功备份到 " + strFileName + " 文件中","提示",MessageBoxButtons.OK,MessageBoxIcon.Information);
				}
			}
			catch(Exception ex)
			{
                // The failure message adds the working folder and CNN.getOSVersion() to help
                // locate a wrong MySQL path.
                MessageBox.Show("数据库备份失败！(" + ex.Message + ")" + strFilePath + "|" + CNN.getOSVersion());
			}
		}


		/// <summary>
		/// 数据库还原!
		/// </summary>
		private void btRestoredb_Click(object sender, System.EventArgs e)
		{
			// Feeds a chosen dump file to the mysql client, but only after CNN.TestFile accepts
			// the file and the user confirms the overwrite warning.
			string strFilePath="";
			try
			{
				StringBuilder strCmd = new StringBuilder();
				
				OpenFileDialog MyopenFileDlg1=new OpenFileDialog();
				if(MyopenFileDlg1.ShowDialog() == DialogResult.OK)
				{
					string strFileName=MyopenFileDlg1.FileName; 

					if (CNN.TestFile(strFileName)==false)
					{
						MessageBox.Show("所选择的文件不是属于数据库 Jalnoto 的备份资料！");
						return;
					}

					// The "<" redirects the file into mysql as input, with the character set fixed
					// to utf8 whatever CNN.ServerCode says.
					strCmd.AppendFormat("mysql --host=" + CNN.ServerName + 
                                        " --default-character-set=utf8 --port=3306 --user=" + CNN.UserName +
						                        " --password=" + CNN.UserPass + " " + CNN.DBname + "<\"{0}\"",strFileName);
					string cmdComm=strCmd.ToString();

					strFilePath=textBox3.Text.Trim()+"\\";
					// Choosing No leaves the database untouched, and no message follows.
					DialogResult msgresult = MessageBox.Show("您是否真的想覆盖以前的数据库吗？那么以前的数据库数据将丢失！！！","警告",MessageBoxButtons.YesNo,MessageBoxIcon.Warning);
					if (msgresult==DialogResult.Yes)
					{
						CNN.StartCmd(strFilePath,cmdComm);
						MessageBox.Show("数据库还原完成！");
					}
				}
			}
			catch(Exception ex)
			{
				MessageBox.Show("数据库还原失败！(" + ex.Message + ")");
			}
		}

		#endregion 数据库备份和还原
        /// <summary>
        /// Makes sure two fixed accounts exist with rights on the application and log databases. It
        /// first checks through information_schema that both databases exist. An account that is
        /// already present is left as it is, including its rights.
        /// </summary>
        private void btuser_Click(object sender, EventArgs e)
        {
            IDbConnection conn1 = new MySqlConnection();
            // conn1 reads information_schema, including the privilege lookups further down, while
            // conn2 on the mysql schema issues the account changes.
            conn1.ConnectionString = "server=" + CNN.ServerName + ";user id=" + CNN.UserName + "; password=" + CNN.UserPass + "; database=information_schema; pooling=false;Allow Zero Datetime=true";
            conn1.Open();
            string strSql = "SELECT SCHEMA_NAME FROM SCHEMATA";
            DataTable dt = new DataTable();
            GlobalLib.TableFill(conn1, strSql, dt);
            // The main database is matched in lower case against SCHEMA_NAME. Each missing
            // database gets its own message, and no account work is done until both exist.
            DataRow[] dr = dt.Select("SCHEMA_NAME  ='" + CNN.DBname.ToLower() + "'");
            DataRow[] dr2 = dt.Select("SCHEMA_NAME  ='jalnotolog'");
            if (dr.Length == 0 && dr2.Length == 0)
            {
                MessageBox.Show("数据库:" + CNN.DBname + " 和 jalnotolog 不存在，请先导入数据库。");
            }
            else if (dr.Length == 0)
            {
                MessageBox.Show("数据库:" + CNN.DBname + " 不存在，请先导入数据库。");
            }
            else if (dr2.Length == 0)
            {
                MessageBox.Show("数据库:  jalnotolog 不存在，请先导入数据库。");
            }
            else
            {
                IDbConnection conn2 = new MySqlConnection();
                conn2.ConnectionString = "server=" + CNN.ServerName + ";user id=" + CNN.UserName + "; password=" + CNN.UserPass + "; database=mysql; pooling=false;Allow Zero Datetime=true";
                conn2.Open();
                string UserName = "jalnoto";
                // Escaping the configured passwords lets them sit inside the single-quoted
                // IDENTIFIED BY literals.
                string pass = MySqlHelper.EscapeString(CNN.JalnotoPass);
                dt = new DataTable();
                // An account counts as present when USER_PRIVILEGES has a grantee row exactly
                // equal to 'name'@'%'.
                strSql = "SELECT GRANTEE FROM USER_PRIVILEGES where GRANTEE   = \"'" + UserName + "'@'%'\";";
                GlobalLib.TableFill(conn1, strSql, ref dt);
                if (dt.Rows.Count == 0)
                {
                    strSql = "CREATE USER '" + UserName + "' IDENTIFIED BY  '" + pass + "';";
                    GlobalLib.UpdateDB(conn2, strSql);
                    // The first account receives ALL on CNN.DBname, on a fixed main database when
                    // CNN.DBname differs from it without regard to case, and on the log database.
                    strSql = "GRANT ALL   ON  " + CNN.DBname + ".* to " + UserName + "@'%' IDENTIFIED BY '" + pass + "';";
                    GlobalLib.UpdateDB(conn2, strSql);
                    if (CNN.DBname.ToLower() != "jalnotodb")
                    {
                        strSql = "GRANT ALL   ON  jalnotodb.* to " + UserName + "@'%' IDENTIFIED BY '" + pass + "';";
                        GlobalLib.UpdateDB(conn2, strSql);
                    }
                    strSql = "GRANT ALL   ON  jalnotolog.* to " + UserName + "@'%' IDENTIFIED BY '" + pass + "';";
                    GlobalLib.UpdateDB(conn2, strSql);
                    MessageBox.Show("用户名:  " + UserName + " 创建完成，并已设置权限 。");
                }
                else
                {
                    MessageBox.Show("用户名:  " + UserName + " 已存在并已设置权限。");
                }

                UserName = "jalnotolog";
                pass = MySqlHelper.EscapeString(CNN.JalnotologPass);
                dt = new DataTable();
                strSql = "SELECT GRANTEE FROM USER_PRIVILEGES where GRANTEE   = \"'" + UserName + "'@'%'\";";
                GlobalLib.TableFill(conn1, strSql, ref dt);
                if (dt.Rows.Count == 0)
                {
                    strSql = "CREATE USER '" + UserName + "' IDENTIFIED BY  '" + pass + "';";
                    GlobalLib.UpdateDB(conn2, strSql);
                    // The second account only receives INSERT on the log database.
                    strSql = "GRANT INSERT   ON  jalnotolog.* to " + UserName + "@'%' IDENTIFIED BY '" + pass + "';";
                    GlobalLib.UpdateDB(conn2, strSql);
                    MessageBox.Show("用户名:  " + UserName + " 创建完成，并已设置权限 。");
                }
                else
                {
                    MessageBox.Show("用户名:  " + UserName + " 已存在并已设置权限。");
                }
                // conn2 is opened and closed only in the branch where both databases exist.
                conn2.Close();
            }
            conn1.Close();
        }

        /// <summary>
        /// Drops both fixed accounts. With no host part given, MySQL takes the host as '%', which
        /// matches the accounts btuser_Click creates.
        /// </summary>
        private void btDelUser_Click(object sender, EventArgs e)
        {
            IDbConnection conn2 = new MySqlConnection();
            conn2.ConnectionString = "server=" + CNN.ServerName + ";user id=" + CNN.UserName + "; password=" + CNN.UserPass + "; database=mysql; pooling=false;Allow Zero Datetime=true";
            conn2.Open();

            string UserName = "jalnoto";
            string strSql = "DROP USER  " + UserName;
            GlobalLib.UpdateDB(conn2, strSql);

            UserName = "jalnotolog";
            strSql = "DROP USER  " + UserName;
            GlobalLib.UpdateDB(conn2, strSql);

            MessageBox.Show("两用户已删除。");

            conn2.Close();
           
        }

        /// <summary>
        /// Builds a mysqldump-style script that recreates the customer table from every file in a
        /// chosen folder, asks for confirmation, empties customernotes, and loads the script with
        /// the mysql client. The temporary script is deleted whether the user confirms or cancels.
        /// </summary>
        private void btReadPhoneNum_Click(object sender, EventArgs e)
        {
            IDbConnection conn2 = new MySqlConnection();
            conn2.ConnectionString = GlobalLib.connStr;
            conn2.Open();
            string strSql = "select * from customer";
            // The select only serves to give DtCustInfo the customer table's columns; Clear then
            // drops the rows so ImportFile starts from an empty table.
            GlobalLib.TableFill(conn2, strSql, ref DtCustInfo);
            DtCustInfo.Clear();	

            string filepath = "";
            FolderBrowserDialog oFolderBrowserDialog = new FolderBrowserDialog();
            oFolderBrowserDialog.ShowNewFolderButton = false;
            if (oFolderBrowserDialog.ShowDialog() == DialogResult.OK)
            {
                filepath = oFolderBrowserDialog.SelectedPath;

                string[] files = null;
                if (filepath != "")
                {
                    files = Directory.GetFiles(filepath);
                }

                int recNum = 0;
                // An empty folder skips all script work and goes straight to the final message
                // with zero records.
                if (files.Length > 0)
                {
                    label2.Visible = true;
                    label2.Text = "正在生成数据...";
                    this.Refresh();
                    // The script is written next to the program's executable, named after the
                    // current 14-digit timestamp with a .tmp extension.
                    int ii = System.Windows.Forms.Application.ExecutablePath.LastIndexOf(Path.DirectorySeparatorChar);
                    string filepath1 = System.Windows.Forms.Application.ExecutablePath.Substring(0, ii);
                    string recfile = System.DateTime.Now.ToString("yyyyMMddHHmmss");

                    FileInfo FileInfoX = new FileInfo(filepath1 + "\\" + recfile + ".tmp");
                    FileStream mystream;
                    // An existing file of the same name is truncated rather than appended to.
                    if (false == FileInfoX.Exists)
                    {
                        mystream = new FileStream(FileInfoX.ToString(), FileMode.Create);
                    }
                    else
                    {

                        mystream = new FileStream(FileInfoX.ToString(), FileMode.Truncate);
                    }

                    StreamWriter mywriter = new System.IO.StreamWriter(mystream, System.Text.Encoding.ASCII);
                    WriteSrart(mywriter);
                   
                    mywriter.WriteLine("--");
                    mywriter.WriteLine("-- Table structure for table `customer`");
                    mywriter.WriteLine("--");
                    // The script drops and recreates customer itself, so its existing rows are
                    // replaced rather than merged. The column order here must match the twelve
                    // values that ImportFile writes per row.
                    mywriter.WriteLine("DROP TABLE IF EXISTS `customer`;");
                    mywriter.WriteLine("/*!40101 SET @saved_cs_client     = @@character_set_client */;");
                    mywriter.WriteLine("/*!40101 SET character_set_client = utf8 */;");
                    mywriter.WriteLine("CREATE TABLE `customer` (");
                    mywriter.WriteLine("`CustomerID` int(10) NOT NULL AUTO_INCREMENT,");
                    mywriter.WriteLine("`Name` varchar(50) CHARACTER SET utf8 DEFAULT NULL,");
                    mywriter.WriteLine("`Street` varchar(50) CHARACTER SET utf8 DEFAULT NULL,");
                    mywriter.WriteLine("`City` varchar(50) CHARACTER SET utf8 DEFAULT NULL,");
                    mywriter.WriteLine("`State` varchar(50) DEFAULT NULL,");
                    mywriter.WriteLine("`phone1` varchar(50) DEFAULT NULL,");
                    mywriter.WriteLine("`zip` varchar(50) DEFAULT NULL,");
                    mywriter.WriteLine("`comments` varchar(50) CHARACTER SET utf8 DEFAULT NULL,");
                    mywriter.WriteLine("`currnumber` varchar(100) DEFAULT NULL,");
                    mywriter.WriteLine("`comments2` varchar(50) CHARACTER SET utf8 DEFAULT NULL,");
                    mywriter.WriteLine("`type` varchar(45) NOT NULL DEFAULT 'Z',");
                    mywriter.WriteLine("`notesID` varchar(10) DEFAULT NULL,");
                    mywriter.WriteLine("PRIMARY KEY (`CustomerID`),");
                    mywriter.WriteLine("KEY `CustomerID` (`CustomerID`),");
                    mywriter.WriteLine("KEY `currnumber` (`currnumber`),");
                    mywriter.WriteLine("KEY `type` (`type`),");
                    mywriter.WriteLine("KEY `phone1` (`phone1`)");
                    mywriter.WriteLine(") ENGINE=InnoDB DEFAULT CHARSET=latin1;");
                    mywriter.WriteLine("/*!40101 SET character_set_client = @saved_cs_client */;");

                    mywriter.WriteLine("");
                    mywriter.WriteLine("--");
                    mywriter.WriteLine("-- Dumping data for table `customer`");
                    mywriter.WriteLine("--");
                    mywriter.WriteLine("");

                    // Locking the table and disabling its keys around the inserts follows the same
                    // pattern as the header and footer written by WriteSrart and WriteEnd.
                    mywriter.WriteLine("LOCK TABLES `customer` WRITE;");
                    mywriter.WriteLine("/*!40000 ALTER TABLE `customer` DISABLE KEYS */;");
                    mywriter.Flush();
                    // recNum is passed in and returned per file, so CustomerID values keep
                    // counting across files. For example, 40 records in the first file and 10 in
                    // the second give ids 1 to 50.
                    for (int ic = 0; ic < files.Length; ic++)
                    {
                        recNum= ImportFile(files[ic], recNum, mywriter);
                    }
                    mywriter.WriteLine("/*!40000 ALTER TABLE `customer` ENABLE KEYS */;");
                    mywriter.WriteLine("UNLOCK TABLES;");
                    mywriter.Flush();

                    WriteEnd(mywriter);

                    mywriter.Close();
                    label2.Text = "共有 " + recNum.ToString() + " 个记录。";
                    this.Refresh();

                    // Cancel deletes the script and returns before anything in the database has
                    // changed.
                    if (MessageBox.Show("导入电话地址数据，将会清除现数据库中的电话地址表的数据，是否继续？", "", MessageBoxButtons.OKCancel) == DialogResult.Cancel)
                    {
                        if(File.Exists(filepath1 + "\\" + recfile + ".tmp"))
                        {
                            System.IO.File.Delete(filepath1 + "\\" + recfile + ".tmp");
                        }
                        conn2.Close();
                        return ;
                    }

                    // customernotes is emptied here directly, while customer is replaced by the
                    // script that follows.
                    strSql = "truncate table customernotes ;";
                    GlobalLib.UpdateDB(conn2, strSql);
                    
                    label2.Text = "共 " + recNum.ToString() + " 个记录,\r\n正在导入数据库...";
                    this.Refresh();
                    // The server folder is looked up again in case it changed; without any folder
                    // in textBox3 the script is not run at all.
                    Process[] mys = Process.GetProcessesByName("mysqld");
                    setpath(mys);
                    if (textBox3.Text.Trim() != "")
                    {
                        StringBuilder strCmd = new StringBuilder();
                        strCmd.AppendFormat("mysql --host=" + CNN.ServerName +
                                            " --default-character-set=utf8 --port=3306 --user=" + CNN.UserName +
                                                    " --password=" + CNN.UserPass + " " + CNN.DBname + "<\"{0}\"", filepath1 + "\\" + recfile + ".tmp");
                        string cmdComm = strCmd.ToString();

                        string strFilePath = textBox3.Text.Trim() + "\\";
                        CNN.StartCmd(strFilePath, cmdComm);
                    }
                    
                    // The script is removed after the mysql client has been started with it.
                    if (File.Exists(filepath1 + "\\" + recfile + ".tmp"))
                    {
                        System.IO.File.Delete(filepath1 + "\\" + recfile + ".tmp");
                    }
                }
                label2.Visible = false;
                // The file count covers every file in the folder, including any that ImportFile
                // could not read.
                MessageBox.Show("完成.共导入 " + files.Length.ToString() + " 个文件,共 " + recNum.ToString() + "个记录。");
            }
            conn2.Close();
        }

        /// <summary>
        /// Writes the opening of a dump script. It saves the session's character set, time zone,
        /// check and mode settings, switches unique and foreign key checks off, and then creates
        /// and selects CNN.DBname.
        /// </summary>
        private void WriteSrart(StreamWriter mywriter)
        {

            mywriter.WriteLine("-- MySQL dump 10.13  Distrib 5.5.17, for Win64 (x86)");
            mywriter.WriteLine("--");
            mywriter.WriteLine("-- Host: Localhost    Database: Jalnoto");
            mywriter.WriteLine("-- ------------------------------------------------------");
            mywriter.WriteLine("-- Server version\t5.5.17");
            mywriter.WriteLine(@"");
            mywriter.WriteLine(@"/*!40101 SET @OLD_CHARACTER_SET_CLIENT=@@CHARACTER_SET_CLIENT */;");
            mywriter.WriteLine(@"/*!40101 SET @OLD_CHARACTER_SET_RESULTS=@@CHARACTER_SET_RESULTS */;");
            mywriter.WriteLine(@"/*!40101 SET @OLD_COLLATION_CONNECTION=@@COLLATION_CONNECTION */;");
            mywriter.WriteLine(@"/*!40101 SET NAMES utf8 */;");
            mywriter.WriteLine(@"/*!40103 SET @OLD_TIME_ZONE=@@TIME_ZONE */;");
            mywriter.WriteLine(@"/*!40103 SET TIME_ZONE='+00:00' */;");
            mywriter.WriteLine(@"/*!40014 SET @OLD_UNIQUE_CHECKS=@@UNIQUE_CHECKS, UNIQUE_CHECKS=0 */;");
            mywriter.WriteLine(@"/*!40014 SET @OLD_FOREIGN_KEY_CHECKS=@@FOREIGN_KEY_CHECKS, FOREIGN_KEY_CHECKS=0 */;");
            // NO_AUTO_VALUE_ON_ZERO keeps an explicit 0 in an auto-increment column from being
            // replaced by a generated value.
            mywriter.WriteLine(@"/*!40101 SET @OLD_SQL_MODE=@@SQL_MODE, SQL_MODE='NO_AUTO_VALUE_ON_ZERO' */;");
            mywriter.WriteLine(@"/*!40111 SET @OLD_SQL_NOTES=@@SQL_NOTES, SQL_NOTES=0 */;");
            mywriter.WriteLine(@"");
            mywriter.WriteLine(@"--;");
            mywriter.WriteLine(@"-- Current Database: `Jalnoto`");
            mywriter.WriteLine(@"--");
            mywriter.WriteLine(@"");
            // Creating the database only if it is absent and then selecting it lets the script run
            // against an existing server without naming a default database.
            mywriter.WriteLine(@"CREATE DATABASE /*!32312 IF NOT EXISTS*/ `" + CNN.DBname + "` /*!40100 DEFAULT CHARACTER SET utf8 */;");
            mywriter.WriteLine(@"");
            mywriter.WriteLine(@"USE `" + CNN.DBname + "`;");
            mywriter.WriteLine(@"");
            mywriter.Flush();
 
        }
        /// <summary>
        /// Restores every session setting that WriteSrart saved, so it must be written after the
        /// data and only once per script.
        /// </summary>
        private void WriteEnd(StreamWriter mywriter)
        {
            mywriter.WriteLine(@"/*!40103 SET TIME_ZONE=@OLD_TIME_ZONE */;");
            mywriter.WriteLine(@"/*!40101 SET SQL_MODE=@OLD_SQL_MODE */;");
            mywriter.WriteLine(@"/*!40014 SET FOREIGN_KEY_CHECKS=@OLD_FOREIGN_KEY_CHECKS */;");
            mywriter.WriteLine(@"/*!40014 SET UNIQUE_CHECKS=@OLD_UNIQUE_CHECKS */;");
            mywriter.WriteLine(@"/*!40101 SET CHARACTER_SET_CLIENT=@OLD_CHARACTER_SET_CLIENT */;");
            mywriter.WriteLine(@"/*!40101 SET CHARACTER_SET_RESULTS=@OLD_CHARACTER_SET_RESULTS */;");
            mywriter.WriteLine(@"/*!40101 SET COLLATION_CONNECTION=@OLD_COLLATION_CONNECTION */;");
            mywriter.WriteLine(@"/*!40111 SET SQL_NOTES=@OLD_SQL_NOTES */;");
            mywriter.WriteLine(@"");
            mywriter.WriteLine(@"-- Dump completed on " + System.DateTime.Now.ToString());
            mywriter.Flush();
 
        }
        /// <summary>
        /// Parses one comma-separated file into DtCustInfo and appends its records to the script as
        /// batched INSERT statements. It returns recNum increased by the number of records kept.
        /// Any failure, including an empty file, is swallowed and returns the count reached so far.
        /// </summary>
        private int ImportFile(string strPath,  int recNum,StreamWriter mywriter)
        {
            string Name = "";
            string Street = "";
            string City = "";
            string State = "";
            string Phone1 = "";
            string zip = "";
            try
            {
                FileStream MyFileStream = new FileStream(strPath, FileMode.Open, FileAccess.Read);
                StreamReader MyStreamReader = new StreamReader(MyFileStream, Encoding.ASCII);

                // The first line is read and split but never used, so it is treated as a header.
                // An empty file makes the Split call throw, which the catch absorbs.
                string txtLineValue = MyStreamReader.ReadLine();
                string[] LineData1 = txtLineValue.Split(",".ToCharArray());
                // Only this file's records are staged; earlier files have already been written
                // out.
                DtCustInfo.Clear();
                DtCustInfo.AcceptChanges();

                txtLineValue = MyStreamReader.ReadLine();
                while (txtLineValue != null)
                {

                    // The split is on every comma, and quotes only get stripped afterwards, so a
                    // quoted field that contains a comma shifts the later fields.
                    string[] LineData = txtLineValue.Split(",".ToCharArray());
                    // A line without the six fields, such as a blank one, is passed over.
                    if (LineData.Length >= 6 && (Name != LineData[0].Replace("\"", "").Trim()
                       || Street != LineData[1].Replace("\"", "").Trim()
                       || City != LineData[2].Replace("\"", "").Trim()
                       || State != LineData[3].Replace("\"", "").Trim()
                       || zip != LineData[4].Replace("\"", "").Trim()
                       || Phone1 != LineData[5].Replace("\"", "").Replace("-", "").Trim()))
                    {
                        // A record is kept only when at least one of the six cleaned fields
                        // differs from the last kept record. Consecutive repeats such as "Ann,1
                        // Main St,Town,ON,K1A,555-1234" read twice produce one row, while a repeat
                        // that is not adjacent is kept again.
                        recNum = recNum + 1;
                        // Apostrophes become spaces so the values can be wrapped in single quotes
                        // in the INSERT text.
                        Name = LineData[0].Replace("\"", "").Replace("'", " ").Replace("\"", "").Trim();
                        Street = LineData[1].Replace("\"", "").Replace("'", " ").Replace("\"", "").Trim();
                        City = LineData[2].Replace("\"", "").Replace("'", " ").Replace("\"", "").Trim();
                        State = LineData[3].Replace("\"", "").Replace("'", " ").Replace("\"", "").Trim();
                        zip = LineData[4].Replace("\"", "").Replace("'", " ").Replace("\"", "").Trim();
                        // Dashes are removed from the phone field, so "555-1234" is stored as
                        // "5551234".
                        Phone1 = LineData[5].Replace("\"", "").Replace("-", "").Replace("'", " ").Replace("\"", "").Trim();

                        DataRow dr = DtCustInfo.NewRow();
                        dr["CustomerID"] = recNum;
                        // Column lookup by name in a DataRow ignores case when there is no exact
                        // match, so "name" and "Phone1" reach the Name and phone1 columns.
                        dr["name"] = Name;
                        dr["Street"] = Street;
                        dr["City"] = City;
                        dr["State"] = State;
                        dr["Phone1"] = Phone1;
                        dr["zip"] = zip;
                        DtCustInfo.Rows.Add(dr);
                        DtCustInfo.AcceptChanges();
                    }
                    txtLineValue = MyStreamReader.ReadLine();
                }


                MyStreamReader.Close();
                MyFileStream.Close();

                // Rows are written in groups of at most 50 per INSERT. Each group's last row ends
                // with ";" and every other row ends with ",".
                string cc = ",";
                for (int i = 0; i < DtCustInfo.Rows.Count; i++)
                {
                    cc = ",";
                    if (i % 50 == 0)
                    {
                        mywriter.WriteLine("INSERT INTO `customer` VALUES ");
                        mywriter.Flush();
                    }
                    if (i % 50 == 49)
                    {
                        cc = ";";
                    }
                    // For 120 rows, INSERT headers come before rows 0, 50 and 100; rows 49 and 99
                    // end their groups, and row 119 ends the last group because it is the final
                    // row.
                    if (i == DtCustInfo.Rows.Count - 1)
                    {
                        cc = ";";
                    }
                    // Backslashes are doubled so MySQL reads them literally inside the quoted
                    // strings. The last five values fill comments, currnumber, comments2, type
                    // (always 'Z') and notesID.
                    mywriter.WriteLine("(" + DtCustInfo.Rows[i]["CustomerID"].ToString() 
                                           + ",'" + DtCustInfo.Rows[i]["name"].ToString().Replace("\\", "\\\\") 
                                           + "','" + DtCustInfo.Rows[i]["Street"].ToString().Replace("\\", "\\\\") 
                                           + "','" + DtCustInfo.Rows[i]["City"].ToString().Replace("\\", "\\\\") 
                                           + "','" + DtCustInfo.Rows[i]["State"].ToString().Replace("\\", "\\\\") 
                                           + "','" + DtCustInfo.Rows[i]["Phone1"].ToString().Replace("\\", "\\\\") 
                                           + "','" + DtCustInfo.Rows[i]["zip"].ToString().Replace("\\", "\\\\") + "','','','','Z','')" + cc);
                    mywriter.Flush();
                    
                }
            }
            catch
             {
             }

            
            return recNum;
        }

        /// <summary>
        /// After confirmation, truncates a fixed list of 22 order, invoice, payment and temporary
        /// tables. Each table's follow-up read result is logged into textBox2.
        /// </summary>
        private void btInit_Click(object sender, EventArgs e)
        {
            if (MessageBox.Show("Do you sure to Init Tables , Some date will be lost ?", "", MessageBoxButtons.OKCancel) == DialogResult.Cancel)
            {
                return;
            }

            string aString = "orders|ordershistory|orderdetails|orderdetailshistory|orderntable|specialdetails|specialdetailshistory|invoice|invoicehistory|suborders|subordershistory|cashierloginfo|cashieropeninfo|credittransinfomps|credittransinfompshistory|tempinvoice|temporders|tempspecialdetails|temporderntable|temporderdetails|phoneinfo|splitinfor";
            string[] iString = aString.Split('|');

            // The button stays disabled while the truncations run, and Refresh paints that state
            // before the form is blocked.
            btInit.Enabled = false;
            this.Refresh();

            string sql = string.Empty;
            string recNum = string.Empty;

            IDbConnection MyConnection = new MySqlConnection();
            MyConnection.ConnectionString = GlobalLib.connStr;
            MyConnection.Open();

            foreach (string strTable in iString)
            {
                sql = "truncate table " + strTable + " ;";
                // Each log entry reads as "truncate table X ;(test: N rows )", with N filled in
                // after the check below.
                textBox2.Text += sql + "(test: ";
                GlobalLib.UpdateDB(MyConnection, sql);

                sql = "SELECT * FROM  " + strTable + " ;";
                GlobalLib.readfill(MyConnection, ref recNum, sql);
                // When readfill leaves recNum empty, "0" is logged instead.
                recNum = (recNum.Length == 0) ? "0" : recNum;

                textBox2.Text += recNum + " rows )\r\n";
            }

            MyConnection.Close();
            MessageBox.Show("Init Table: OK .");

            btInit.Enabled = true;
        }

        /// <summary>
        /// Dumps only the tables selected in listBox1, then edits the dump so that it selects the
        /// database itself when loaded.
        /// </summary>
        private void btOutTables_Click(object sender, EventArgs e)
        {
            if (this.listBox1.SelectedItems.Count == 0)
            {
                MessageBox.Show("请先选择要导出的表。");
                return;
            }

            // Names are joined with spaces and surrounded by spaces. For example, selecting orders
            // and invoice gives " orders invoice ".
            string mytables = " ";
            for (int i = 0; i < this.listBox1.SelectedItems.Count; i++)
            {
                mytables = mytables + this.listBox1.SelectedItems[i].ToString() + " "; 
            }

            string strFilePath = "";
            try
            {
                StringBuilder strCmd = new StringBuilder();
                StringBuilder strInitValue = new StringBuilder();
                strInitValue.AppendFormat(CNN.DBname + "{0}", System.DateTime.Now.ToString("yyyyMMddHHmmss"));
                string strInit = strInitValue.ToString();
                SaveFileDialog MysaveFileDlg2 = new SaveFileDialog();
                MysaveFileDlg2.AddExtension = false;
                MysaveFileDlg2.CheckFileExists = false;
                MysaveFileDlg2.CheckPathExists = false;
                MysaveFileDlg2.FileName = strInit;
                if (MysaveFileDlg2.ShowDialog() == DialogResult.OK)
                {
                    //三台服务器之间拷贝还是有问题暂不加参数 –add-drop-table
                    string strFileName = MysaveFileDlg2.FileName;
                    // Unlike the full backup, there is no --databases here, so the database name
                    // is followed by table names and the dump carries no use statement of its own.
                    strCmd.AppendFormat("mysqldump --quick --host=" + CNN.ServerName +
                        " --default-character-set=" + CNN.ServerCode + " --lock-tables --verbose --complete-insert --force --port=3306 --opt   --user="
                        + CNN.UserName + " --password=" + CNN.UserPass + " "
                        + CNN.DBname + " "+ mytables + " -r \"{0}\"", strFileName);
                    string cmdComm = strCmd.ToString();

                    strFilePath = textBox3.Text.Trim() + "\\";
                    string iii = CNN.StartCmd(strFilePath, cmdComm);

                    FileInfo filei = new FileInfo(strFileName);
                    try
                    {
                        FileStream mystream = new FileStream(strFileName, FileMode.Open, FileAccess.Read);
                        StreamReader mywriter = new System.IO.StreamReader(mystream, System.Text.Encoding.UTF8);
                        string mytext = mywriter.ReadToEnd();
                        mywriter.Close();
                        mystream.Close();
                        // The database's name in the dump's header line becomes a USE statement.
                        int at = mytext.IndexOf(CNN.DBname);
                        // The first occurrence of the database name is replaced. For a database
                        // called shop, text ending in "Database: shop" becomes "Database: ", then
                        // two line breaks and "USE `shop`;". If the name never appears, IndexOf
                        // gives -1, Remove throws, and the dump is left unchanged.
                        CNN.WriteFile3(strFileName, mytext.Remove(at, CNN.DBname.Length).Insert(at, "\r\n\r\nUSE `" + CNN.DBname + "`;\r\n"));
                    }
                    catch { }

                    MessageBox.Show("数据库已成功备份到 " + strFileName + " 文件中", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("数据库备份失败！(" + ex.Message + ")" + strFilePath + "|" + CNN.getOSVersion());
            }
        }

        /// <summary>
        /// Same export and rewrite as btOutTables_Click, but for the fixed pair of customer tables,
        /// with the file name starting "customer".
        /// </summary>
        private void btOutPhone_Click(object sender, EventArgs e)
        {
            string mytables = "customer customernotes";

            string strFilePath = "";
            try
            {
                StringBuilder strCmd = new StringBuilder();
                StringBuilder strInitValue = new StringBuilder();
                strInitValue.AppendFormat("customer{0}", System.DateTime.Now.ToString("yyyyMMddHHmmss"));
                string strInit = strInitValue.ToString();
                SaveFileDialog MysaveFileDlg2 = new SaveFileDialog();
                MysaveFileDlg2.AddExtension = false;
                MysaveFileDlg2.CheckFileExists = false;
                MysaveFileDlg2.CheckPathExists = false;
                MysaveFileDlg2.FileName = strInit;
                if (MysaveFileDlg2.ShowDialog() == DialogResult.OK)
                {
                    //三台服务器之间拷贝还是有问题暂不加参数 –add-drop-table
                    string strFileName = MysaveFileDlg2.FileName;
                    strCmd.AppendFormat("mysqldump --quick --host=" + CNN.ServerName +
                        " --default-character-set=" + CNN.ServerCode + " --lock-tables --verbose --complete-insert --force --port=3306 --opt   --user="
                        + CNN.UserName + " --password=" + CNN.UserPass + " "
                        + CNN.DBname + " " + mytables + " -r \"{0}\"", strFileName);
                    string cmdComm = strCmd.ToString();

                    strFilePath = textBox3.Text.Trim() + "\\";
                    string iii = CNN.StartCmd(strFilePath, cmdComm);

                    FileInfo filei = new FileInfo(strFileName);
                    try
                    {
                        FileStream mystream = new FileStream(strFileName, FileMode.Open, FileAccess.Read);
                        StreamReader mywriter = new System.IO.StreamReader(mystream, System.Text.Encoding.UTF8);
                        string mytext = mywriter.ReadToEnd();
                        mywriter.Close();
                        mystream.Close();
                        // The database's name in the dump's header line becomes a USE statement.
                        int at = mytext.IndexOf(CNN.DBname);
                        CNN.WriteFile3(strFileName, mytext.Remove(at, CNN.DBname.Length).Insert(at, "\r\n\r\nUSE `" + CNN.DBname + "`;\r\n"));
                    }
                    catch { }

                    MessageBox.Show("数据库已成功备份到 " + strFileName + " 文件中", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("数据库备份失败！(" + ex.Message + ")" + strFilePath + "|" + CNN.getOSVersion());
            }
        }

        /// <summary>
        /// Same export and rewrite as btOutTables_Click for a fixed list of nine menu-related
        /// tables, with the file name starting "menu".
        /// </summary>
        private void btOutMenu_Click(object sender, System.EventArgs e)
        {
            string mytables = "comboinfo description menucatagory printset quickspecial sections spcat special submenu";

            string strFilePath = "";
            try
            {
                StringBuilder strCmd = new StringBuilder();
                StringBuilder strInitValue = new StringBuilder();
                strInitValue.AppendFormat("menu{0}", System.DateTime.Now.ToString("yyyyMMddHHmmss"));
                string strInit = strInitValue.ToString();
                SaveFileDialog MysaveFileDlg2 = new SaveFileDialog();
                MysaveFileDlg2.AddExtension = false;
                MysaveFileDlg2.CheckFileExists = false;
                MysaveFileDlg2.CheckPathExists = false;
                MysaveFileDlg2.FileName = strInit;
                if (MysaveFileDlg2.ShowDialog() == DialogResult.OK)
                {
                    //三台服务器之间拷贝还是有问题暂不加参数 –add-drop-table
                    string strFileName = MysaveFileDlg2.FileName;
                    strCmd.AppendFormat("mysqldump --quick --host=" + CNN.ServerName +
                        " --default-character-set=" + CNN.ServerCode + " --lock-tables --verbose --complete-insert --force --port=3306 --opt   --user="
                        + CNN.UserName + " --password=" + CNN.UserPass + " "
                        + CNN.DBname + " " + mytables + " -r \"{0}\"", strFileName);
                    string cmdComm = strCmd.ToString();

                    strFilePath = textBox3.Text.Trim() + "\\";
                    string iii = CNN.StartCmd(strFilePath, cmdComm);

                    FileInfo filei = new FileInfo(strFileName);
                    try
                    {
                        FileStream mystream = new FileStream(strFileName, FileMode.Open, FileAccess.Read);
                        StreamReader mywriter = new System.IO.StreamReader(mystream, System.Text.Encoding.UTF8);
                        string mytext = mywriter.ReadToEnd();
                        mywriter.Close();
                        mystream.Close();
                        // The database's name in the dump's header line becomes a USE statement.
                        int at = mytext.IndexOf(CNN.DBname);
                        CNN.WriteFile3(strFileName, mytext.Remove(at, CNN.DBname.Length).Insert(at, "\r\n\r\nUSE `" + CNN.DBname + "`;\r\n"));
                    }
                    catch { }

                    MessageBox.Show("数据库已成功备份到 " + strFileName + " 文件中", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("数据库备份失败！(" + ex.Message + ")" + strFilePath + "|" + CNN.getOSVersion());
            }
        }

        /// <summary>
        /// Writes the grid's pending edits back by handing CurrDT and the query that produced it to
        /// GlobalLib.dbfill. It then disables the edit buttons and clears txtSqlComm.
        /// </summary>
        private void btTbSave_Click(object sender, EventArgs e)
        {
            if(tableName != "")
            {
				IDbConnection MyConnection = new MySqlConnection();
				MyConnection.ConnectionString = GlobalLib.connStr;
				MyConnection.Open();

				string sql = "select * from "+tableName;
				
				// A statement containing "select" is reused as written; for anything else, the
				// whole table is selected.
				if(txtSqlComm.ToLower().IndexOf("select") != (-1))
				{
					sql = txtSqlComm;
				}

				GlobalLib.dbfill(MyConnection,sql,CurrDT);

				MyConnection.Close();

				this.btTbSave.Enabled = false;
				this.btDisChange.Enabled = false;
				this.btDelDate.Enabled = false;
				// Once txtSqlComm is cleared, a later save or discard without a new query falls
				// back to "select * from " + tableName.
				txtSqlComm="";
            }
        }

        /// <summary>
        /// Marks one grid row as deleted in CurrDT: the first selected row if any, otherwise the
        /// row holding the current cell. The database is not changed until btTbSave_Click runs.
        /// </summary>
        private void btDelDate_Click(object sender, EventArgs e)
        {
            if (CurrDT.Rows.Count == 0) return;
            
            int rowl = dataGridView1.SelectedRows.Count;
            if (rowl > 0)
            {
                rowl = dataGridView1.SelectedRows[0].Index;
            }
            else 
            {
                rowl = dataGridView1.CurrentRow.Index;
            }
            if (rowl >= 0)
            { 
                try 
                {
                    DataRowView removed = (DataRowView)dataGridView1.Rows[rowl].DataBoundItem;
                    dataGridView1.CurrentCell = null; // Mono neither deletes the bound row on Rows.RemoveAt nor moves the current cell off it
                    // Deleting through the DataRowView marks the underlying DataRow as deleted, so
                    // the save can issue a delete for it.
                    removed.Delete();
                    this.btTbSave.Enabled = true;
                    this.btDisChange.Enabled = true;
                }
                catch(Exception ex)
                {
                    MessageBox.Show(ex.Message);
                }
            }
        }

        /// <summary>
        /// After a Yes answer, reloads the grid through ExecSqlComm with the same query choice as
        /// btTbSave_Click. The new CurrDT drops every unsaved change.
        /// </summary>
        private void btDisChange_Click(object sender, EventArgs e)
        {
            if(tableName != "")
            {
                DialogResult msgresult = MessageBox.Show("您是否真的要放弃已修改的数据！", "警告", MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
                if (msgresult == DialogResult.Yes)
                {
                    string sql = "select * from "+tableName;
				
				    if(txtSqlComm.ToLower().IndexOf("select") != (-1))
				    {
					    sql = txtSqlComm;
				    }

				    // ExecSqlComm first executes the statement itself and only then refills the
				    // grid.
				    this.ExecSqlComm(sql);

                    this.btTbSave.Enabled = false;
                    this.btDisChange.Enabled = false;
                    this.btDelDate.Enabled = false;
                }
            }
        }

        private void dataGridView1_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            // Starting to edit any cell makes save, discard and delete available.
            this.btTbSave.Enabled = true;
            this.btDisChange.Enabled = true;
            this.btDelDate.Enabled = true;
        }

        private void dataGridView1_CellClick(object sender, DataGridViewCellEventArgs e)
        {
           
            // Clicking a cell or row header only enables delete; save and discard wait for an
            // actual edit or deletion.
            btDelDate.Enabled = true;
        }

        private void dataGridView1_RowHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            btDelDate.Enabled = true;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout. groupBox1 and button2 start hidden until the password check succeeds,
        /// textBox2 masks its text with '#', and save, delete and discard start disabled.
        /// </summary>
        private void InitializeComponent()
        {
            this.gbDatePeriod = new System.Windows.Forms.GroupBox();
            this.textBox1 = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.textBox2 = new System.Windows.Forms.TextBox();
            this.button6 = new System.Windows.Forms.Button();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.textBox3 = new System.Windows.Forms.TextBox();
            this.btStopMysql = new System.Windows.Forms.Button();
            this.btDelUser = new System.Windows.Forms.Button();
            this.btOutMenu = new System.Windows.Forms.Button();
            this.btuser = new System.Windows.Forms.Button();
            this.btRestoredb = new System.Windows.Forms.Button();
            this.btOutPhone = new System.Windows.Forms.Button();
            this.btBackup = new System.Windows.Forms.Button();
            this.btExecSql = new System.Windows.Forms.Button();
            this.btBossPw = new System.Windows.Forms.Button();
            this.chMultSele = new System.Windows.Forms.CheckBox();
            this.btStartMysql = new System.Windows.Forms.Button();
            this.btUnLockAll = new System.Windows.Forms.Button();
            this.btOutTables = new System.Windows.Forms.Button();
            this.btReadPhoneNum = new System.Windows.Forms.Button();
            this.btDelDate = new System.Windows.Forms.Button();
            this.btInit = new System.Windows.Forms.Button();
            this.btDisChange = new System.Windows.Forms.Button();
            this.btTbSave = new System.Windows.Forms.Button();
            this.dataGridView1 = new System.Windows.Forms.DataGridView();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.listBox1 = new System.Windows.Forms.ListBox();
            this.btReturn = new System.Windows.Forms.Button();
            this.button2 = new System.Windows.Forms.Button();
            this.gbDatePeriod.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).BeginInit();
            this.groupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbDatePeriod
            // 
            this.gbDatePeriod.Controls.Add(this.textBox1);
            this.gbDatePeriod.Location = new System.Drawing.Point(12, 12);
            this.gbDatePeriod.Name = "gbDatePeriod";
            this.gbDatePeriod.Size = new System.Drawing.Size(651, 62);
            this.gbDatePeriod.TabIndex = 7;
            this.gbDatePeriod.TabStop = false;
            this.gbDatePeriod.Text = "输入 SqL 命令";
            // 
            // textBox1
            // 
            this.textBox1.Location = new System.Drawing.Point(16, 21);
            this.textBox1.Name = "textBox1";
            this.textBox1.Size = new System.Drawing.Size(625, 21);
            this.textBox1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(155, 241);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(95, 12);
            this.label1.TabIndex = 16;
            this.label1.Text = "Enter Password:";
            // 
            // textBox2
            // 
            this.textBox2.Location = new System.Drawing.Point(280, 235);
            this.textBox2.Name = "textBox2";
            this.textBox2.PasswordChar = '#';
            this.textBox2.Size = new System.Drawing.Size(184, 21);
            this.textBox2.TabIndex = 1;
            // 
            // button6
            // 
            this.button6.Location = new System.Drawing.Point(494, 220);
            this.button6.Name = "button6";
            this.button6.Size = new System.Drawing.Size(96, 48);
            this.button6.TabIndex = 15;
            this.button6.Text = "Connect";
            this.button6.UseVisualStyleBackColor = true;
            this.button6.Click += new System.EventHandler(this.button6_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.textBox3);
            this.groupBox1.Controls.Add(this.btStopMysql);
            this.groupBox1.Controls.Add(this.btDelUser);
            this.groupBox1.Controls.Add(this.btOutMenu);
            this.groupBox1.Controls.Add(this.btuser);
            this.groupBox1.Controls.Add(this.btRestoredb);
            this.groupBox1.Controls.Add(this.btOutPhone);
            this.groupBox1.Controls.Add(this.btBackup);
            this.groupBox1.Controls.Add(this.btExecSql);
            this.groupBox1.Controls.Add(this.btBossPw);
            this.groupBox1.Controls.Add(this.chMultSele);
            this.groupBox1.Controls.Add(this.btStartMysql);
            this.groupBox1.Controls.Add(this.btUnLockAll);
            this.groupBox1.Controls.Add(this.btOutTables);
            this.groupBox1.Controls.Add(this.btReadPhoneNum);
            this.groupBox1.Controls.Add(this.btDelDate);
            this.groupBox1.Controls.Add(this.btInit);
            this.groupBox1.Controls.Add(this.btDisChange);
            this.groupBox1.Controls.Add(this.btTbSave);
            this.groupBox1.Controls.Add(this.dataGridView1);
            this.groupBox1.Location = new System.Drawing.Point(12, 78);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(759, 553);
            this.groupBox1.TabIndex = 8;
            this.groupBox1.TabStop = false;
            this.groupBox1.Visible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(599, 334);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(41, 12);
            this.label2.TabIndex = 228;
            this.label2.Text = "label2";
            this.label2.Visible = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(455, 332);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(83, 12);
            this.label3.TabIndex = 227;
            this.label3.Text = "MySQL安装位置";
            // 
            // textBox3
            // 
            this.textBox3.Location = new System.Drawing.Point(453, 352);
            this.textBox3.Name = "textBox3";
            this.textBox3.Size = new System.Drawing.Size(283, 21);
            this.textBox3.TabIndex = 226;
            // 
            // btStopMysql
            // 
            this.btStopMysql.BackColor = System.Drawing.Color.BurlyWood;
            this.btStopMysql.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btStopMysql.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btStopMysql.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btStopMysql.Location = new System.Drawing.Point(157, 379);
            this.btStopMysql.Name = "btStopMysql";
            this.btStopMysql.Size = new System.Drawing.Size(136, 50);
            this.btStopMysql.TabIndex = 225;
            this.btStopMysql.Tag = "";
            this.btStopMysql.Text = "停止Mysql";
            this.btStopMysql.UseVisualStyleBackColor = false;
            this.btStopMysql.Click += new System.EventHandler(this.btStopMysql_Click);
            // 
            // btDelUser
            // 
            this.btDelUser.BackColor = System.Drawing.Color.BurlyWood;
            this.btDelUser.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btDelUser.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btDelUser.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btDelUser.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btDelUser.Location = new System.Drawing.Point(157, 494);
            this.btDelUser.Name = "btDelUser";
            this.btDelUser.Size = new System.Drawing.Size(136, 50);
            this.btDelUser.TabIndex = 217;
            this.btDelUser.Tag = "-1";
            this.btDelUser.Text = "删除两用户";
            this.btDelUser.UseVisualStyleBackColor = false;
            this.btDelUser.Click += new System.EventHandler(this.btDelUser_Click);
            // 
            // btOutMenu
            // 
            this.btOutMenu.BackColor = System.Drawing.Color.BurlyWood;
            this.btOutMenu.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btOutMenu.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btOutMenu.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btOutMenu.Location = new System.Drawing.Point(600, 493);
            this.btOutMenu.Name = "btOutMenu";
            this.btOutMenu.Size = new System.Drawing.Size(136, 50);
            this.btOutMenu.TabIndex = 219;
            this.btOutMenu.Tag = "";
            this.btOutMenu.Text = "导出菜单";
            this.btOutMenu.UseVisualStyleBackColor = false;
            this.btOutMenu.Click += new System.EventHandler(this.btOutMenu_Click);
            // 
            // btuser
            // 
            this.btuser.BackColor = System.Drawing.Color.BurlyWood;
            this.btuser.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btuser.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btuser.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btuser.Location = new System.Drawing.Point(157, 438);
            this.btuser.Name = "btuser";
            this.btuser.Size = new System.Drawing.Size(136, 50);
            this.btuser.TabIndex = 216;
            this.btuser.Tag = "";
            this.btuser.Text = "设置用户权限";
            this.btuser.UseVisualStyleBackColor = false;
            this.btuser.Click += new System.EventHandler(this.btuser_Click);
            // 
            // btRestoredb
            // 
            this.btRestoredb.BackColor = System.Drawing.Color.BurlyWood;
            this.btRestoredb.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btRestoredb.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btRestoredb.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btRestoredb.Location = new System.Drawing.Point(10, 494);
            this.btRestoredb.Name = "btRestoredb";
            this.btRestoredb.Size = new System.Drawing.Size(136, 50);
            this.btRestoredb.TabIndex = 214;
            this.btRestoredb.Tag = "";
            this.btRestoredb.Text = "恢复数据库";
            this.btRestoredb.UseVisualStyleBackColor = false;
            this.btRestoredb.Click += new System.EventHandler(this.btRestoredb_Click);
            // 
            // btOutPhone
            // 
            this.btOutPhone.BackColor = System.Drawing.Color.BurlyWood;
            this.btOutPhone.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btOutPhone.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btOutPhone.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btOutPhone.Location = new System.Drawing.Point(600, 438);
            this.btOutPhone.Name = "btOutPhone";
            this.btOutPhone.Size = new System.Drawing.Size(136, 50);
            this.btOutPhone.TabIndex = 218;
            this.btOutPhone.Tag = "";
            this.btOutPhone.Text = "导出电话地址";
            this.btOutPhone.UseVisualStyleBackColor = false;
            this.btOutPhone.Click += new System.EventHandler(this.btOutPhone_Click);
            // 
            // btBackup
            // 
            this.btBackup.BackColor = System.Drawing.Color.BurlyWood;
            this.btBackup.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btBackup.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btBackup.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btBackup.Location = new System.Drawing.Point(10, 438);
            this.btBackup.Name = "btBackup";
            this.btBackup.Size = new System.Drawing.Size(136, 50);
            this.btBackup.TabIndex = 213;
            this.btBackup.Tag = "";
            this.btBackup.Text = "备份数据库";
            this.btBackup.UseVisualStyleBackColor = false;
            this.btBackup.Click += new System.EventHandler(this.btBackup_Click);
            // 
            // btExecSql
            // 
            this.btExecSql.BackColor = System.Drawing.Color.BurlyWood;
            this.btExecSql.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btExecSql.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btExecSql.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btExecSql.Location = new System.Drawing.Point(305, 438);
            this.btExecSql.Name = "btExecSql";
            this.btExecSql.Size = new System.Drawing.Size(136, 50);
            this.btExecSql.TabIndex = 222;
            this.btExecSql.Tag = "";
            this.btExecSql.Text = "导入SQL命令";
            this.btExecSql.UseVisualStyleBackColor = false;
            this.btExecSql.Click += new System.EventHandler(this.btExecSql_Click);
            // 
            // btBossPw
            // 
            this.btBossPw.BackColor = System.Drawing.Color.BurlyWood;
            this.btBossPw.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btBossPw.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btBossPw.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btBossPw.Location = new System.Drawing.Point(305, 382);
            this.btBossPw.Name = "btBossPw";
            this.btBossPw.Size = new System.Drawing.Size(136, 50);
            this.btBossPw.TabIndex = 221;
            this.btBossPw.Tag = "";
            this.btBossPw.Text = "BOSS密码";
            this.btBossPw.UseVisualStyleBackColor = false;
            this.btBossPw.Click += new System.EventHandler(this.btBossPw_Click);
            // 
            // chMultSele
            // 
            this.chMultSele.AutoSize = true;
            this.chMultSele.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.chMultSele.Location = new System.Drawing.Point(606, 393);
            this.chMultSele.Name = "chMultSele";
            this.chMultSele.Size = new System.Drawing.Size(130, 24);
            this.chMultSele.TabIndex = 214;
            this.chMultSele.Text = "列表多选方式";
            this.chMultSele.UseVisualStyleBackColor = true;
            this.chMultSele.CheckedChanged += new System.EventHandler(this.chMultSele_CheckedChanged);
            // 
            // btStartMysql
            // 
            this.btStartMysql.BackColor = System.Drawing.Color.BurlyWood;
            this.btStartMysql.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btStartMysql.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btStartMysql.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btStartMysql.Location = new System.Drawing.Point(10, 379);
            this.btStartMysql.Name = "btStartMysql";
            this.btStartMysql.Size = new System.Drawing.Size(136, 50);
            this.btStartMysql.TabIndex = 224;
            this.btStartMysql.Tag = "";
            this.btStartMysql.Text = "启动Mysql";
            this.btStartMysql.UseVisualStyleBackColor = false;
            this.btStartMysql.Click += new System.EventHandler(this.btStartMysql_Click);
            // 
            // btUnLockAll
            // 
            this.btUnLockAll.BackColor = System.Drawing.Color.BurlyWood;
            this.btUnLockAll.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btUnLockAll.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btUnLockAll.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btUnLockAll.Location = new System.Drawing.Point(453, 439);
            this.btUnLockAll.Name = "btUnLockAll";
            this.btUnLockAll.Size = new System.Drawing.Size(136, 50);
            this.btUnLockAll.TabIndex = 212;
            this.btUnLockAll.Tag = "";
            this.btUnLockAll.Text = "全部单解锁";
            this.btUnLockAll.UseVisualStyleBackColor = false;
            this.btUnLockAll.Click += new System.EventHandler(this.btUnLockAll_Click);
            // 
            // btOutTables
            // 
            this.btOutTables.BackColor = System.Drawing.Color.BurlyWood;
            this.btOutTables.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btOutTables.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btOutTables.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btOutTables.Location = new System.Drawing.Point(453, 383);
            this.btOutTables.Name = "btOutTables";
            this.btOutTables.Size = new System.Drawing.Size(136, 50);
            this.btOutTables.TabIndex = 215;
            this.btOutTables.Tag = "";
            this.btOutTables.Text = "导出选择的表";
            this.btOutTables.UseVisualStyleBackColor = false;
            this.btOutTables.Click += new System.EventHandler(this.btOutTables_Click);
            // 
            // btReadPhoneNum
            // 
            this.btReadPhoneNum.BackColor = System.Drawing.Color.BurlyWood;
            this.btReadPhoneNum.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btReadPhoneNum.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btReadPhoneNum.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btReadPhoneNum.Location = new System.Drawing.Point(305, 493);
            this.btReadPhoneNum.Name = "btReadPhoneNum";
            this.btReadPhoneNum.Size = new System.Drawing.Size(136, 50);
            this.btReadPhoneNum.TabIndex = 215;
            this.btReadPhoneNum.Tag = "";
            this.btReadPhoneNum.Text = "导入电话地址";
            this.btReadPhoneNum.UseVisualStyleBackColor = false;
            this.btReadPhoneNum.Click += new System.EventHandler(this.btReadPhoneNum_Click);
            // 
            // btDelDate
            // 
            this.btDelDate.BackColor = System.Drawing.Color.Violet;
            this.btDelDate.Enabled = false;
            this.btDelDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btDelDate.Location = new System.Drawing.Point(157, 324);
            this.btDelDate.Name = "btDelDate";
            this.btDelDate.Size = new System.Drawing.Size(136, 50);
            this.btDelDate.TabIndex = 213;
            this.btDelDate.Text = "删除选定的行";
            this.btDelDate.UseVisualStyleBackColor = false;
            this.btDelDate.Click += new System.EventHandler(this.btDelDate_Click);
            // 
            // btInit
            // 
            this.btInit.BackColor = System.Drawing.Color.BurlyWood;
            this.btInit.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btInit.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btInit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btInit.Location = new System.Drawing.Point(453, 493);
            this.btInit.Name = "btInit";
            this.btInit.Size = new System.Drawing.Size(136, 50);
            this.btInit.TabIndex = 211;
            this.btInit.Tag = "";
            this.btInit.Text = "下单数据清除";
            this.btInit.UseVisualStyleBackColor = false;
            this.btInit.Click += new System.EventHandler(this.btInit_Click);
            // 
            // btDisChange
            // 
            this.btDisChange.BackColor = System.Drawing.Color.Violet;
            this.btDisChange.Enabled = false;
            this.btDisChange.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btDisChange.Location = new System.Drawing.Point(305, 323);
            this.btDisChange.Name = "btDisChange";
            this.btDisChange.Size = new System.Drawing.Size(136, 50);
            this.btDisChange.TabIndex = 212;
            this.btDisChange.Text = "放弃修改数据";
            this.btDisChange.UseVisualStyleBackColor = false;
            this.btDisChange.Click += new System.EventHandler(this.btDisChange_Click);
            // 
            // btTbSave
            // 
            this.btTbSave.BackColor = System.Drawing.Color.Violet;
            this.btTbSave.Enabled = false;
            this.btTbSave.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btTbSave.Location = new System.Drawing.Point(10, 323);
            this.btTbSave.Name = "btTbSave";
            this.btTbSave.Size = new System.Drawing.Size(136, 50);
            this.btTbSave.TabIndex = 211;
            this.btTbSave.Text = "保存修改数据";
            this.btTbSave.UseVisualStyleBackColor = false;
            this.btTbSave.Click += new System.EventHandler(this.btTbSave_Click);
            // 
            // dataGridView1
            // 
            this.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridView1.Location = new System.Drawing.Point(9, 14);
            this.dataGridView1.Name = "dataGridView1";
            this.dataGridView1.RowTemplate.Height = 23;
            this.dataGridView1.Size = new System.Drawing.Size(727, 303);
            this.dataGridView1.TabIndex = 1;
            this.dataGridView1.CellBeginEdit += new System.Windows.Forms.DataGridViewCellCancelEventHandler(this.dataGridView1_CellBeginEdit);
            this.dataGridView1.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dataGridView1_CellClick);
            this.dataGridView1.RowHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dataGridView1_RowHeaderMouseClick);
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.listBox1);
            this.groupBox2.Location = new System.Drawing.Point(771, 22);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(209, 544);
            this.groupBox2.TabIndex = 17;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "数据表-列表";
            // 
            // listBox1
            // 
            this.listBox1.FormattingEnabled = true;
            this.listBox1.ItemHeight = 12;
            this.listBox1.Location = new System.Drawing.Point(6, 20);
            this.listBox1.Name = "listBox1";
            this.listBox1.Size = new System.Drawing.Size(197, 508);
            this.listBox1.TabIndex = 0;
            this.listBox1.SelectedIndexChanged += new System.EventHandler(this.listBox1_SelectedIndexChanged);
            // 
            // btReturn
            // 
            this.btReturn.BackColor = System.Drawing.Color.BurlyWood;
            this.btReturn.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btReturn.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.btReturn.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
            this.btReturn.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btReturn.Location = new System.Drawing.Point(814, 572);
            this.btReturn.Name = "btReturn";
            this.btReturn.Size = new System.Drawing.Size(136, 50);
            this.btReturn.TabIndex = 220;
            this.btReturn.Tag = "-1";
            this.btReturn.Text = "关闭";
            this.btReturn.UseVisualStyleBackColor = false;
            this.btReturn.Click += new System.EventHandler(this.btReturn_Click);
            // 
            // button2
            // 
            this.button2.BackColor = System.Drawing.Color.Chocolate;
            this.button2.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.button2.Location = new System.Drawing.Point(669, 5);
            this.button2.Name = "button2";
            this.button2.Size = new System.Drawing.Size(96, 71);
            this.button2.TabIndex = 223;
            this.button2.Text = "执行";
            this.button2.UseVisualStyleBackColor = false;
            this.button2.Visible = false;
            this.button2.Click += new System.EventHandler(this.button2_Click);
            // 
            // execsql
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(992, 636);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.textBox2);
            this.Controls.Add(this.button6);
            this.Controls.Add(this.button2);
            this.Controls.Add(this.btReturn);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.gbDatePeriod);
            this.Name = "execsql";
            this.Text = "execsql";
            this.Load += new System.EventHandler(this.execsql_Load);
            this.gbDatePeriod.ResumeLayout(false);
            this.gbDatePeriod.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).EndInit();
            this.groupBox2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
	}
}
