/*
 * Static helpers for a MySQL-backed Windows Forms tool. They build connection strings, open
 * connections, fill DataTables and DataSets, push table changes back, run single statements and
 * inserts, and read scalar values. Each query helper casts the IDbConnection it is given to
 * MySqlConnection, so only MySQL connections work. Apart from getDataTable, the helpers expect the
 * caller to pass a connection that is already open. Several helpers catch MySqlException, log the
 * SQL, show message boxes and return an empty or zero result instead of throwing, while the
 * readfill family and UpdateDBNew let errors reach the caller.
 */
using System;
using System.Data;
using System.IO;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Collections;
using System.Text;
using System.Security.Cryptography;
using MySql.Data.MySqlClient;


namespace postool
{
    /// <summary>
    /// Global static function library.
    /// </summary>
    public sealed class GlobalLib
    {
        // connection string for custom program
        public static String connStr = "server=127.0.0.1;user id=jalnoto; password=" + CNN.JalnotoPass + "; database=jalnoto; pooling=false;Allow Zero Datetime=true";
        
        // tool functions
        public static string GetPath(string Filename)
        {
            String StartupPath = Path.GetFullPath(Application.StartupPath);       

            // The separator is appended only when missing, so a startup folder of C:\app joined
            // with x.xml gives C:\app\x.xml rather than C:\appx.xml.
            if( !(StartupPath.EndsWith("\\")))
                StartupPath = StartupPath + "\\";

            return StartupPath + Filename;
        }



        /// <summary>
        /// 为了应对远程操作,需要传入服务器地址
        /// </summary>
        /// <param name="DBdir">服务器的IP地址</param>
        /// <param name="connStr">保存抽取数据的连结语句</param>
        public static void builtconstr(String DBdir, ref String connStr)
        {
            //考虑到DB在本机的情况
            if (DBdir == "")
            {
                // An empty CNN.DBname falls back to the jalnoto database; otherwise the named
                // database is used on the same server.
                if (CNN.DBname == "")
                    connStr = "server=127.0.0.1;user id=jalnoto; password=" + CNN.JalnotoPass + "; database=jalnoto; pooling=false";
                else
                    connStr = "server=127.0.0.1;user id=jalnoto; password=" + CNN.JalnotoPass + "; database=" + CNN.DBname + "; pooling=false";
            }
            else
            {
                // The remote branch mirrors the local one, with DBdir used as the server and the
                // same default-database fallback.
                if (CNN.DBname == "")
                    connStr = "server=" + DBdir + ";user id=jalnoto; password=" + CNN.JalnotoPass + "; database=jalnoto; pooling=false";
                else
                    connStr = "server=" + DBdir + ";user id=jalnoto; password=" + CNN.JalnotoPass + "; database=" + CNN.DBname + "; pooling=false";
            }
            // Appended after every branch, so "...; pooling=false" becomes "...;
            // pooling=false;Allow Zero Datetime=true" and zero dates in MySQL can be read without
            // a conversion error.
            connStr = connStr + ";Allow Zero Datetime=true";
        }//builtconstr
        
        /// <summary>
        /// Initialize connection
        /// </summary>
        /// <returns></returns>
        public static IDbConnection InitDB( string connStr )
        {
            // The connection string comes from the parameter, not from the static connStr field.
            IDbConnection conn = new MySqlConnection();
            conn.ConnectionString = connStr;
			
            try 
            {
                conn.Open();
            }
            catch(MySqlException ee)
            {
                // On failure the message is shown and the unopened connection is still returned,
                // so the caller gets no exception and has to check State before using it.
                MessageBox.Show( ee.Message );
            }

            return conn;
        }//init DB

        /// <summary>
        /// 初始化MySQL连接
        /// </summary>
        /// <returns></returns>
        public static void InitOdbcConn(ref MySqlConnection conn)
        {
            // Replaces the caller's reference with a new connection built from the static connStr
            // field, ignoring whatever the old reference held.
            conn = new MySqlConnection();

            conn.ConnectionString = connStr;

            try
            {
                conn.Open();
            }
            catch (MySqlException ee)
            {
                MessageBox.Show(ee.Message);
            }
        }//InitOdbcConn


        /// <summary>
        /// Get data table by SQL
        /// </summary>
        /// <param name="cmd"></param>
        /// <param name="conn"></param>
        /// <returns></returns>
        public static DataTable TableFill(IDbConnection conn, String cmd, IDbTransaction trans)
        {
            GlobalFunctions.WriteDebugLog(" Table Fill: " + cmd);
            // A fresh table is made on every call. If the query fails, it comes back empty, or
            // holding whatever rows were read before the error.
            DataTable nmydatatable = new DataTable();

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlDataAdapter myAdapter = new MySqlDataAdapter();
            // Casting a null transaction gives null, and the command is enlisted only when one was
            // supplied.
            MySqlTransaction ntrans = (MySqlTransaction)trans;
            try
            {
                myAdapter.SelectCommand = new MySqlCommand(cmd, nconn);
                if (trans != null)
                    myAdapter.SelectCommand.Transaction = ntrans;
                
                myAdapter.Fill(nmydatatable);
            }
            catch (MySqlException e)
            {
                GlobalFunctions.WriteWarningLog(" Sql = " + cmd);
                GlobalFunctions.WriteWarningLog (e.Message);
                MessageBox.Show(e.Message);
                MessageBox.Show(cmd);
            }
            return nmydatatable;
        }//mysqlTableFill

        /// <summary>
        /// This overload fills a table the caller owns. Rows are added to whatever it already
        /// holds, and the transaction defaults to none.
        /// </summary>
        public static void TableFill(IDbConnection conn, String cmd, DataTable mydatatable, IDbTransaction trans = null)
        {
            GlobalFunctions.WriteDebugLog(" Table Fill: " + cmd);

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlDataAdapter myAdapter = new MySqlDataAdapter();
            MySqlTransaction ntrans = (MySqlTransaction)trans;
            try
            {
                myAdapter.SelectCommand = new MySqlCommand(cmd, nconn);
                if (trans != null)
                    myAdapter.SelectCommand.Transaction = ntrans;
                // With a null table the command is still built but nothing is read.
                if (mydatatable != null)
                    myAdapter.Fill(mydatatable);
            }
            catch (MySqlException e)
            {
                GlobalFunctions.WriteWarningLog(" Sql = " + cmd);
                GlobalFunctions.WriteWarningLog (e.Message);
                MessageBox.Show(e.Message);
                MessageBox.Show(cmd);
            }
        }//mysqlTableFill

        public static void TableFill(IDbConnection conn, string cmd, ref DataTable mydatatable)
        {
            GlobalFunctions.WriteDebugLog(" Table Fill: " + cmd);

            // The caller's reference is replaced, so any table passed in is dropped. This overload
            // takes no transaction and shows errors without writing them to the warning log.
            mydatatable = new DataTable();

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlDataAdapter myAdapter = new MySqlDataAdapter();

            try
            {
                myAdapter.SelectCommand = new MySqlCommand(cmd, nconn);

                myAdapter.Fill(mydatatable);
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message);
                MessageBox.Show(cmd);
            }
        }


        public static void dbfill(IDbConnection conn, String cmd, DataTable mydatatable)
        {
            GlobalFunctions.WriteDebugLog(" Database Fill: " + cmd);

            MySqlDataAdapter myAdapter = new MySqlDataAdapter();
            MySqlConnection nconn = (MySqlConnection)conn;

            // The command builder derives the INSERT, UPDATE and DELETE statements from the SELECT
            // in cmd. For that to work, the SELECT has to cover a single table whose key columns
            // appear in the result.
            MySqlCommandBuilder msql = new MySqlCommandBuilder(myAdapter);

            try
            {
                myAdapter.SelectCommand = new MySqlCommand(cmd, nconn);

                // Only rows whose RowState shows a change are sent to the server.
                myAdapter.Update(mydatatable);
                // AcceptChanges marks every row as unchanged so a later Update does not send them
                // again. When Update throws, this line is skipped and the pending changes stay in
                // the table.
                mydatatable.AcceptChanges();
            }
            catch (MySqlException e)
            {
                GlobalFunctions.WriteWarningLog(" Sql = " + cmd);
                GlobalFunctions.WriteWarningLog (e.Message);
                MessageBox.Show(e.Message);
                MessageBox.Show(cmd);
            }
        }
        
        

        public static void readdfill(IDbConnection conn, ref double result, String cmd)
        {
            GlobalFunctions.WriteDebugLog(" Read Fill: " + cmd);

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            if (mydataCmd.ExecuteScalar() == DBNull.Value)
                result = 0.0;
            else
                result = Convert.ToDouble(mydataCmd.ExecuteScalar());
        }//readdfill

        /// <summary>
        /// 执行单条sql
        /// </summary>
        /// <param name="conn"></param>
        /// <param name="cmd"></param>
        /// <param name="trans"></param>
        public static int UpdateDB(IDbConnection conn, String cmd, IDbTransaction trans = null)
        {
            // The statement is written to the log file named by CNN.CreditLogFile before it runs.
            GlobalFunctions.WriteLog(" Update DB: " + cmd, CNN.CreditLogFile);
            MySqlConnection nconn = (MySqlConnection)conn;

            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            if (trans != null)
                mydataCmd.Transaction = (MySqlTransaction)trans;

            try
            {
                // The return value is the number of affected rows.
                int result = mydataCmd.ExecuteNonQuery(); //mysql filled with numbers of affek rows.
                return result;
            }
            catch (MySqlException e)
            {
                GlobalFunctions.WriteWarningLog(" Sql = " + cmd);
                GlobalFunctions.WriteWarningLog (e.Message);
                MessageBox.Show(e.Message);
                MessageBox.Show(cmd);
                // Returning 0 on error means the caller cannot tell a failed statement from one
                // that matched no rows.
                return 0;
            }
        } // UpdateDB

        public static int InsertDB(IDbConnection conn, String cmd, IDbTransaction trans)
        {
            GlobalFunctions.WriteLog(" Insert DB: " + cmd, CNN.CreditLogFile);

            MySqlConnection nconn = (MySqlConnection)conn;

            // LAST_INSERT_ID is tracked per connection. Sending it in the same batch returns the
            // new auto-increment id from a single ExecuteScalar, because the INSERT itself
            // produces no result set.
            cmd = cmd + "; select LAST_INSERT_ID()";


            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            if (trans != null)
                mydataCmd.Transaction = (MySqlTransaction)trans;

            try
            {
                // Convert.ToInt32 limits the returned id to the int range.
                int result = Convert.ToInt32(mydataCmd.ExecuteScalar()); //mysql return the last autoincrement value.

                return result;
            }
            catch (MySqlException e)
            {
                GlobalFunctions.WriteWarningLog(" Sql = " + cmd);
                GlobalFunctions.WriteWarningLog (e.Message);
                MessageBox.Show(e.Message);
                MessageBox.Show(cmd);
            }

            // 0 is also what the caller sees when the insert fails.
            return 0;
        }//InsertDB
        /// <summary>
        /// 执行单条sql语句
        /// </summary>
        /// <param name="conn"></param>
        /// <param name="cmd"></param>
        /// <returns></returns>
        public static int UpdateDBNew(IDbConnection conn, string cmd)
        {
            // Unlike UpdateDB, there is no transaction and no catch, so a failing statement throws
            // to the caller.
            GlobalFunctions.WriteLog(" Update DB New: " + cmd, CNN.CreditLogFile);

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            int result = mydataCmd.ExecuteNonQuery(); //mysql filled with numbers of affek rows.

            return result;
        }// UpdateDBNew

        // Read data method
        public static void readfill(IDbConnection conn, ref int result, String cmd)
        {
            GlobalFunctions.WriteDebugLog(" readfill Integer: " + cmd);

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            // SQL NULL gives 0. Convert.ToInt32 rounds non-integer results to the nearest even
            // value, so a SUM of 7.5 gives 8 and 2.5 gives 2.
            if (mydataCmd.ExecuteScalar() == DBNull.Value)
                result = 0;
            else
                result = Convert.ToInt32(mydataCmd.ExecuteScalar());
        }//readfill


        public static void readfill(IDbConnection conn, ref String result, String cmd)
        {
            GlobalFunctions.WriteDebugLog(" readfill String: " + cmd);

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            // SQL NULL gives an empty string. When no row comes back, Convert.ToString on null
            // also gives an empty string.
            if (mydataCmd.ExecuteScalar() == DBNull.Value)
                result = String.Empty;
            else
                result = Convert.ToString(mydataCmd.ExecuteScalar());
        }//readfill


        public static void readfill(IDbConnection conn, ref double result, String cmd)
        {
            GlobalFunctions.WriteDebugLog(" readfill Double: " + cmd);

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand mydataCmd = new MySqlCommand(cmd, nconn);

            // Same NULL handling as readdfill: both SQL NULL and no row give 0.0.
            if (mydataCmd.ExecuteScalar() == DBNull.Value)
                result = 0.0;
            else
                result = Convert.ToDouble(mydataCmd.ExecuteScalar());
        }//readfill

        /// <summary>
        /// 从MySQL读取结构信息
        /// </summary>
        /// <param name="conn"></param>
        /// <param name="cmd"></param>
        /// <param name="mylist"></param>
        public static void GetStructionInfo(IDbConnection conn, String cmd, ref ArrayList mylist)
        {
            // The list is cleared first, so on any error the caller gets an empty or partial list.
            mylist.Clear();
            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand nrecordset = new MySqlCommand(cmd, nconn);

            MySqlDataReader nmyReader = null;
            try
            {
                nmyReader = nrecordset.ExecuteReader();

                while (nmyReader.Read())
                {
                    // Only the first column of each row is collected, read as a string.
                    mylist.Add(nmyReader.GetString(0));
                }
            }
            catch (MySqlException e)
            {
                MessageBox.Show("Failed to get struction information: " + e.Message);
            }
            finally
            {
                // Closed on every path, so the connection takes the next command.
                if (nmyReader != null)
                    nmyReader.Close();
            }
        }//GetStructionInfo


        // get server time
        public static DateTime GetServerDateTime(IDbConnection conn)
        {
            GlobalFunctions.WriteDebugLog(" GetServerDateTime: select now();");

            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlCommand nrecordset = new MySqlCommand("select now();", nconn);

            try
            {
                // The server's value goes through its string form and is parsed back in the
                // current culture.
                String myStr = nrecordset.ExecuteScalar().ToString();
                DateTime myDate = System.DateTime.Parse(myStr);
                return myDate;
            }
            catch (MySqlException e)
            {
                GlobalFunctions.WriteWarningLog("Error:Can NOT set Client's Date.");
                GlobalFunctions.WriteWarningLog(e.Message);
                MessageBox.Show(e.Message);
                // On a database error the local clock is used, so the result can differ from
                // server time.
                return DateTime.Now;
            }
        }//GetServerDateTime

        // Fill the data
        public static void SetFill(IDbConnection conn, String cmd, ref DataSet mydataset)
        {
            GlobalFunctions.WriteDebugLog(" SetFill: " + cmd);

            // The caller's DataSet is replaced, and each result set from cmd becomes its own
            // table.
            mydataset = new DataSet();
            MySqlConnection nconn = (MySqlConnection)conn;
            MySqlDataAdapter myAdapter = new MySqlDataAdapter();			
			
            try 
            {
                myAdapter.SelectCommand = new MySqlCommand( cmd, nconn);
                myAdapter.Fill (mydataset);
            }
            catch(MySqlException e) 
            {
                GlobalFunctions.WriteWarningLog(" Sql = " + cmd);
                GlobalFunctions.WriteWarningLog (e.Message);
                MessageBox.Show( e.Message );
                MessageBox.Show( cmd );
            }
        }//SetFill

        /// <summary>
        /// 获取数据表
        /// </summary>
        /// <param name="strSql"></param>
        public static DataTable getDataTable(String strSql)
        {

            DataTable dataTable = new DataTable();

            IDbConnection conn = new MySqlConnection();
            conn.ConnectionString = connStr;
            // The connection is opened from the static connStr field outside any try, so a failure
            // to connect throws. Query errors, in contrast, are handled inside TableFill, which
            // leaves the table empty.
            conn.Open();
            TableFill(conn, strSql, dataTable, null);
            conn.Close();

            return dataTable;
        }
    }//GlobalLib
}//Namespace
