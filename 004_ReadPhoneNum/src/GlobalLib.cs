using System;
using System.Windows.Forms;
using System.Data;
using MySql.Data.MySqlClient;

namespace ReadPhoneNum
{
    internal static class GlobalLib
    {
        /// <summary>
        /// Default connection string, read only by InitOdbcConn; builtconstr writes to its own ref
        /// parameter of the same name, not to this field.
        /// </summary>
        private static string connStr = "server=localhost;user id=appuser; password=<password>; database=appdb; pooling=false";

        /// <summary>
        /// Joins Filename onto the application's startup folder, adding a backslash only when one
        /// is missing: with a startup path of C:\App and Filename "a.txt", the result is
        /// C:\App\a.txt.
        /// </summary>
        public static string GetPath(string Filename)
        {
            string strTemp = System.IO.Path.GetFullPath(Application.StartupPath);
            if (!strTemp.EndsWith("\\")) strTemp += "\\";
            return strTemp + Filename;
        }

        /// <summary>
        /// Only the server part changes: an empty or null DBdir gives localhost, and DBdir "dbhost"
        /// gives "server=dbhost;…". The user, database and pooling=false stay fixed.
        /// </summary>
        public static void builtconstr(string DBdir, ref string connStr)
        {
            if (string.IsNullOrEmpty(DBdir))
            {
                connStr = "server=localhost;user id=appuser; password=<password>; database=appdb; pooling=false";
            }
            else
            {
                connStr = "server=" + DBdir + ";user id=appuser; password=<password>; database=appdb; pooling=false";
            }
        }

        /// <summary>
        /// Creates and opens a connection for the caller. On a MySqlException it shows the message
        /// and returns false, but conn is still set to the new, unopened connection.
        /// </summary>
        public static bool InitDB(ref IDbConnection conn, string connStr)
        {
            conn = new MySqlConnection();
            conn.ConnectionString = connStr;
            try
            {
                conn.Open();
                return true;
            }
            catch (MySqlException ex)
            {
                MessageBox.Show(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Uses the static connStr field, so a string built by builtconstr has no effect here. A
        /// failed open only shows a message and leaves conn closed.
        /// </summary>
        public static void InitOdbcConn(ref MySqlConnection conn)
        {
            conn = new MySqlConnection();
            conn.ConnectionString = connStr;
            try
            {
                conn.Open();
            }
            catch (MySqlException ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// The table is replaced before the query runs, so a failed query leaves the caller with a
        /// new empty table. After a failure the message box shows the error and then the SQL text.
        /// </summary>
        public static void TableFill(IDbConnection conn, string cmd, ref DataTable mydatatable)
        {
            mydatatable = new DataTable();
            // Each helper casts to MySqlConnection, so passing any other IDbConnection throws
            // InvalidCastException.
            MySqlConnection conn2 = (MySqlConnection)conn;
            MySqlDataAdapter da = new MySqlDataAdapter();
            try
            {
                da.SelectCommand = new MySqlCommand(cmd, conn2);
                da.Fill(mydatatable);
            }
            catch (MySqlException ex)
            {
                MessageBox.Show(ex.Message);
                MessageBox.Show(cmd);
            }
        }

        /// <summary>
        /// Writes pending row changes back to the database. The command builder derives the insert,
        /// update and delete commands from cmd, which should select the same table the rows came
        /// from.
        /// </summary>
        public static void dbfill(IDbConnection conn, string cmd, DataTable mydatatable)
        {
            MySqlDataAdapter da = new MySqlDataAdapter();
            MySqlConnection conn2 = (MySqlConnection)conn;
            MySqlCommandBuilder builder = new MySqlCommandBuilder(da);
            try
            {
                da.SelectCommand = new MySqlCommand(cmd, conn2);
                da.Update(mydatatable);
                // Runs only after a successful Update and marks the rows unchanged; after an error
                // the rows keep their pending state.
                mydatatable.AcceptChanges();
            }
            catch (MySqlException ex)
            {
                MessageBox.Show(ex.Message);
                MessageBox.Show(cmd);
            }
        }

        /// <summary>
        /// Returns the number of affected rows, or 0 after an error, so a failure and a statement
        /// that matched nothing return the same value.
        /// </summary>
        public static int UpdateDB(IDbConnection conn, string cmd)
        {
            MySqlConnection conn2 = (MySqlConnection)conn;
            MySqlCommand userCommand = new MySqlCommand(cmd, conn2);
            try
            {
                return userCommand.ExecuteNonQuery();
            }
            catch (MySqlException ex)
            {
                MessageBox.Show(ex.Message);
                MessageBox.Show(cmd);
            }
            return 0;
        }

        public static void readfill(IDbConnection conn, ref int result, string cmd) /* 返回单一结果 */
        {
            MySqlConnection conn2 = (MySqlConnection)conn;
            MySqlCommand mycommand = new MySqlCommand(cmd, conn2);
            // ExecuteScalar runs once for this DBNull test and again to read the value. A query
            // that returns no rows gives null rather than DBNull, and Convert.ToInt32(null) then
            // yields 0.
            if (mycommand.ExecuteScalar() == System.DBNull.Value)
            {
                result = 0;
            }
            else
            {
                result = Convert.ToInt32(mycommand.ExecuteScalar());
            }
        }

        public static void readfill(IDbConnection conn, ref string result, string cmd) /* 返回单一结果 */
        {
            MySqlConnection conn2 = (MySqlConnection)conn;
            MySqlCommand mycommand = new MySqlCommand(cmd, conn2);
            // For no rows, Convert.ToString of null yields an empty string, the same result as a
            // DBNull value.
            if (mycommand.ExecuteScalar() == System.DBNull.Value)
            {
                result = string.Empty;
            }
            else
            {
                result = Convert.ToString(mycommand.ExecuteScalar());
            }
        }

        public static void readfill(IDbConnection conn, ref double result, string cmd) /* 返回单一结果 */
        {
            MySqlConnection conn2 = (MySqlConnection)conn;
            MySqlCommand mycommand = new MySqlCommand(cmd, conn2);
            if (mycommand.ExecuteScalar() == System.DBNull.Value)
            {
                result = 0;
            }
            else
            {
                result = Convert.ToDouble(mycommand.ExecuteScalar());
            }
        }
    }
}
