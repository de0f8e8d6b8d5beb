using System;
using System.Collections;
using System.Configuration;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Text;

namespace postool
{
    /// <summary>
    /// The tool's server settings, its helpers for the server and the programs it drives, and the
    /// data that MainLib loads.
    /// </summary>
    public sealed class CNN
    {
        #region Settings
        // The administrator account the tools log in with, on the server of GlobalLib.connStr; its
        // password, also the tool's entry password, and the POS accounts' are the application's
        // settings.
        public static string ServerName = "127.0.0.1";
        public static string UserName = "root";
        public static string UserPass = ConfigurationManager.AppSettings["UserPass"];
        public static string JalnotoPass = ConfigurationManager.AppSettings["JalnotoPass"];
        public static string JalnotologPass = ConfigurationManager.AppSettings["JalnotologPass"];
        public static string DBname = "jalnoto";
        public static string ServerCode = "utf8";
        public static string CreditLogFile = "credit.log";
        #endregion

        #region Data loaded by MainLib
        public static DataTable emdatatable, comboinfotable, tbdatatable, menudatatable, menucattable, printsettable;
        public static DataTable VIPCardTable, VIPCardTypeTable, CouponTable, ManagerRightTable, destb;
        public static DataTable roomdatatable, tablesectiondatatable, specialdatatable, spcattable, quicksptable;
        public static DataSet dsMenu = new DataSet("Menu");
        public static DataSet dsSpecial = new DataSet("Special");
        public static ArrayList streetnames = new ArrayList();
        public static string splitbagid = string.Empty;
        public static object[] CardTypeString = new object[0];
        public static string specialtext, specialtext2, PosDbVersion;
        public static double TAX, TAX1, TAX2, TAX3, tiprate, eatinAdjustAmount, walkinAdjustAmount;
        public static bool blnHasPrintSeq, blnHasShowSeq, blnPrintSeq, blnShowSeq, TodaysIDPrint, automapprinting;
        public static bool isEatinAdjustPricedChecked, isWalkinAdjustPricedChecked;
        public static int bagprinter, reportprinter, TodaysIDprinter, mindelcharamt;
        #endregion

        /// <summary>
        /// The first column of each row of a SHOW statement, under the column Name.
        /// </summary>
        public static DataTable GetStructionInfo(string sql)
        {
            ArrayList names = new ArrayList();
            IDbConnection conn = GlobalLib.InitDB(GlobalLib.connStr);
            GlobalLib.GetStructionInfo(conn, sql, ref names);
            conn.Close();
            DataTable table = new DataTable();
            table.Columns.Add("Name", typeof(string));
            foreach (object name in names)
                table.Rows.Add(name);
            return table;
        }

        /// <summary>
        /// Runs a command line, its first word the program, in the given window style, and waits
        /// for it to end.
        /// </summary>
        public static void Execute(string command, int windowStyle)
        {
            string[] parts = command.Split(new[] { ' ' }, 2);
            ProcessStartInfo start = new ProcessStartInfo(parts[0], parts.Length > 1 ? parts[1] : "");
            start.WindowStyle = (ProcessWindowStyle)windowStyle;
            start.UseShellExecute = false;
            Process.Start(start).WaitForExit();
        }

        /// <summary>
        /// Runs a command line of the MySQL clients from the folder path (with any redirection it
        /// holds) through the shell, its Windows separators read as /, and returns what it printed.
        /// </summary>
        public static string StartCmd(string path, string command)
        {
            string line = (path + command).Replace('\\', '/');
            ProcessStartInfo start = new ProcessStartInfo("/bin/sh", "-c \"" + line.Replace("\"", "\\\"") + "\"");
            start.UseShellExecute = false;
            start.RedirectStandardOutput = true;
            Process run = Process.Start(start);
            string output = run.StandardOutput.ReadToEnd();
            run.WaitForExit();
            return output;
        }

        /// <summary>
        /// True when the file is a backup of the database DBname: it selects that database.
        /// </summary>
        public static bool TestFile(string file)
        {
            return File.ReadAllText(file).IndexOf("USE `" + DBname + "`", StringComparison.OrdinalIgnoreCase) >= 0;
        }

        public static string getOSVersion()
        {
            return Environment.OSVersion.ToString();
        }

        /// <summary>
        /// Replaces the file's content with the text.
        /// </summary>
        public static void WriteFile3(string file, string text)
        {
            File.WriteAllText(file, text, Encoding.UTF8);
        }

        /// <summary>
        /// A yes/no column's value: true or false, or a number that is true when not 0.
        /// </summary>
        public static bool GetBoolean(object value)
        {
            return Convert.ToInt32(value) != 0;
        }
    }
}
