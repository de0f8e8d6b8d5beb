/*
 * Static helpers for MySQL access from a Windows Forms program: they build connection strings,
 * open connections, fill DataTable and DataSet objects from SQL text, and run scalar, non-query
 * and insert commands. Almost every method casts the IDbConnection it receives to MySqlConnection,
 * so callers must pass MySQL objects. Where a MySqlException is caught, it is shown in a message
 * box, often together with the SQL text, and the method then returns an empty table, 0 or the
 * local time. getDataTable chains InitDB, TableFill and Close into one call.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Windows.Forms;
using MySql.Data;
using MySql.Data.MySqlClient;
using System.Text;

namespace Printtool
{
    public sealed class GlobalLib
    {

        /// <summary>
        /// Only InitOdbcConn reads this field; builtconstr writes to its own ref parameter of the
        /// same name, not to this field.
        /// </summary>
        private static string connStr = "server=localhost;user id=appuser; password=YOUR_PASSWORD; database=appdb; pooling=false";

        /// <summary>
        /// Joins the program's startup folder and Filename, adding a backslash if the folder lacks
        /// one: "C:\App" and "a.ini" give "C:\App\a.ini".
        /// </summary>
        public static string GetPath(string Filename)
        {
            string StartupPath = Path.GetFullPath(Application.StartupPath);
            if (!StartupPath.EndsWith(@"\")) StartupPath += @"\";
            return StartupPath + Filename;
        }

        /// <summary>
        /// Overwrites the caller's string. An empty DBdir selects localhost and an empty CNN.DBname
        /// selects appdb, giving four cases: DBdir "dbhost" with DBname "shop" yields server=dbhost
        /// and database=shop.
        /// </summary>
        static public void builtconstr(string DBdir, ref string connStr)
        {

            if (DBdir == "")
            {
                if (CNN.DBname == "")
                    connStr = "server=localhost;user id=appuser; password=YOUR_PASSWORD; database=appdb; pooling=false";
                else
                    connStr = "server=localhost;user id=appuser; password=YOUR_PASSWORD; database=" + CNN.DBname + "; pooling=false";
            }
            else
            {
                if (CNN.DBname == "")
                    connStr = "server=" + DBdir + ";user id=appuser; password=YOUR_PASSWORD; database=appdb; pooling=false";
                else
                    connStr = "server=" + DBdir + ";user id=appuser; password=YOUR_PASSWORD; database=" + CNN.DBname + "; pooling=false";
            }

            // Appended in all four cases so that zero dates stored by MySQL can be read instead of
            // raising a conversion error.
            connStr += ";Allow Zero Datetime=true";
        }

        /// <summary>
        /// The connection is returned even when Open fails, so the caller may receive a closed
        /// connection. Only MySqlException is caught, so exceptions of other types propagate.
        /// </summary>
        public static IDbConnection InitDB(string connStr)
        {
            IDbConnection conn = new MySqlConnection();
            conn.ConnectionString = connStr;

            try
            {
                conn.Open();
            }
            catch (MySqlException ex)
            {
                MessageBox.Show(ex.Message);
            }
            return conn;

        }

        /// <summary>
        /// Replaces the caller's reference with a new connection built from the class field, not
        /// from CNN.
        /// </summary>
        public static void InitOdbcConn(ref  MySqlConnection conn)
        {
            conn = new MySqlConnection();
            conn.ConnectionString = connStr;
            // Lets pending window messages run before Open, which may block.
            System.Windows.Forms.Application.DoEvents();
            try
            {
                conn.Open();
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message);
            }
        }

        /// <summary>
        /// The transaction cast happens before the try block, so trans must be null or a
        /// MySqlTransaction. After an error, the returned table may be empty.
        /// </summary>
        public static System.Data.DataTable TableFill(IDbConnection conn, string cmd, IDbTransaction trans)
        {
            System.Data.DataTable mydatatable = new DataTable();
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlDataAdapter myda = new MySqlDataAdapter();
            MySqlTransaction mytrans = (MySqlTransaction)trans;
            try
            {
                myda.SelectCommand = new MySqlCommand(cmd, myconn);
                if (trans != null) myda.SelectCommand.Transaction = mytrans;
                myda.Fill(mydatatable);
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd);
            }
            return mydatatable;
        }

        /// <summary>
        /// Appends rows to the caller's existing table. If that table is null, the command is built
        /// but never executed.
        /// </summary>
        public static void TableFill(IDbConnection conn, string cmd, DataTable mydatatable, IDbTransaction trans)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlDataAdapter myda = new MySqlDataAdapter();
            MySqlTransaction mytrans = (MySqlTransaction)trans;
            try
            {
                myda.SelectCommand = new MySqlCommand(cmd, myconn);
                if (trans != null) myda.SelectCommand.Transaction = mytrans;
                if (mydatatable != null) myda.Fill(mydatatable);
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd);
            }

        }

        /// <summary>
        /// The caller's table is replaced by a new one even when the query fails. This overload
        /// takes no transaction.
        /// </summary>
        public static void TableFill(IDbConnection conn, string cmd, ref DataTable mydatatable)
        {
            mydatatable = new DataTable();
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlDataAdapter myda = new MySqlDataAdapter();
            try
            {
                myda.SelectCommand = new MySqlCommand(cmd, myconn);
                myda.Fill(mydatatable);
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd);
            }

        }

        /// <summary>
        /// Writes the table's pending changes back to the database. The command builder derives
        /// INSERT, UPDATE and DELETE statements from the SELECT in cmd, so cmd must select from one
        /// table that has a primary key.
        /// </summary>
        public static void dbfill(System.Data.IDbConnection conn, string cmd, DataTable mydatatable)
        {
            MySqlDataAdapter myda = new MySqlDataAdapter();
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommandBuilder mycmd = new MySqlCommandBuilder(myda);
            try
            {
                myda.SelectCommand = new MySqlCommand(cmd, myconn);
                myda.Update(mydatatable);

                // Reached only after Update succeeds, so after a failure the rows keep their
                // changed state and can be written again.
                mydatatable.AcceptChanges();
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd);
            }
        }

        public static void readdfill(System.Data.IDbConnection conn, ref double result, string cmd)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            if (mycmd.ExecuteScalar() == System.DBNull.Value)
                result = 0;
            else
                result = Convert.ToDouble(mycmd.ExecuteScalar());
        }

        /// <summary>
        /// Returns the number of affected rows; after an error it returns 0, the same value as when
        /// no row matched.
        /// </summary>
        public static int UpdateDB(System.Data.IDbConnection conn, string cmd, System.Data.IDbTransaction trans)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            if (trans != null) mycmd.Transaction = (MySqlTransaction)trans;
            try
            {
                return mycmd.ExecuteNonQuery();

            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd); return 0;
            }
        }

        public static int InsertDB(System.Data.IDbConnection conn, string cmd, System.Data.IDbTransaction trans)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            // Batches the insert with a query for the generated key on the same connection:
            // "insert into t(a) values(1)" becomes "insert into t(a) values(1); select
            // LAST_INSERT_ID()", and ExecuteScalar returns the new id.
            cmd += "; select LAST_INSERT_ID()";
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            if (trans != null) mycmd.Transaction = (MySqlTransaction)trans;
            try
            {
                return Convert.ToInt32(mycmd.ExecuteScalar());
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd); return 0;
            }
        }

        /// <summary>
        /// No transaction and no try block: every exception reaches the caller.
        /// </summary>
        public static int UpdateDBNew(System.Data.IDbConnection conn, string cmd)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            return mycmd.ExecuteNonQuery();
        }

        /// <summary>
        /// DBNull and no rows both give 0.
        /// </summary>
        public static void readfill(System.Data.IDbConnection conn, ref int result, string cmd)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            if (mycmd.ExecuteScalar() == System.DBNull.Value)
                result = 0;
            else
                result = Convert.ToInt32(mycmd.ExecuteScalar());
        }

        /// <summary>
        /// DBNull gives string.Empty, and a null result from a query with no rows also converts to
        /// string.Empty.
        /// </summary>
        public static void readfill(System.Data.IDbConnection conn, ref string result, string cmd)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            if (mycmd.ExecuteScalar() == System.DBNull.Value)
                result = string.Empty;
            else
                result = Convert.ToString(mycmd.ExecuteScalar());
        }

        public static void readfill(System.Data.IDbConnection conn, ref double result, string cmd)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            if (mycmd.ExecuteScalar() == System.DBNull.Value)
                result = 0;
            else
                result = Convert.ToDouble(mycmd.ExecuteScalar());
        }

        public static void GetStructionInfo(System.Data.IDbConnection conn, string cmd, ArrayList mylist)
        {
            // Cleared first so the list holds only the first-column values from this query.
            mylist.Clear();
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand(cmd, myconn);
            MySqlDataReader myReader = null;
            try
            {
                myReader = mycmd.ExecuteReader();
                while (myReader.Read())
                    mylist.Add(myReader.GetString(0));
            }
            catch (MySqlException e)
            {
                MessageBox.Show("Failed to get struction information: " + e.Message);
            }
            finally
            {
                // A MySQL connection allows only one open reader, so closing it here keeps the
                // connection usable for the next command.
                if (myReader != null) myReader.Close();
            }
        }

        public static System.DateTime GetServerDateTime(System.Data.IDbConnection conn)
        {
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlCommand mycmd = new MySqlCommand("select now();", myconn);
            try
            {
                // The value is turned into text and parsed back using the current culture. On a
                // MySqlException the local machine clock is returned instead of server time.
                string strTime = mycmd.ExecuteScalar().ToString( );
                System.DateTime myDatetime = System.DateTime.Parse(strTime);
                return myDatetime;
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message);
                return System.DateTime.Now;
            }
        }

         public static void SetFill(System.Data.IDbConnection conn, string cmd, ref System.Data.DataSet mydataset)
        {
            // The caller's DataSet is replaced even on failure. Each result set returned by cmd
            // becomes a separate table.
            mydataset = new DataSet();
            MySqlConnection myconn = (MySqlConnection)conn;
            MySqlDataAdapter myda = new MySqlDataAdapter();
            try
            {
                myda.SelectCommand = new MySqlCommand(cmd, myconn);
                myda.Fill(mydataset); //将数据集填充到 dataset 中               
            }
            catch (MySqlException e)
            {
                MessageBox.Show(e.Message); MessageBox.Show(cmd);
            }
        }


        /// <summary>
        /// Get a DataTable from the current database 
        /// </summary>
        /// <param name="strSql">SQL statement</param>
        /// <returns>A data table</returns>
        public static DataTable getDataTable(string strSql)
        {
            IDbConnection myconn = null;
            DataTable myDataTable = new DataTable();

            // Opens a new connection for each call. If Open failed, Fill tries to open the closed
            // connection itself, and any MySqlException is shown before an empty table is
            // returned.
            myconn = InitDB(CNN.GetConnectionString());
            TableFill(myconn, strSql, myDataTable, null);
            myconn.Close();

            return myDataTable;
        }
    }
}
