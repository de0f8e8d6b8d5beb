using System;
using System.Data;
using System.IO;

namespace Printtool
{
    /// <summary>
    /// The settings file and the log files, all beside the program.
    /// </summary>
    public sealed class GlobalFunctions
    {
        /// <summary>
        /// Reads GlobalConstants.SETTING_XML into the data set, one table per element type.
        /// </summary>
        public static void SafeSettingXmlRead(DataSet settings)
        {
            settings.ReadXml(GlobalLib.GetPath(GlobalConstants.SETTING_XML));
        }

        public static void WriteDebugLog(string text)
        {
            WriteLog(text, "debug.log");
        }

        public static void WriteWarningLog(string text)
        {
            WriteLog(text, "warning.log");
        }

        /// <summary>
        /// Appends one time-stamped line to the named log file.
        /// </summary>
        public static void WriteLog(string text, string file)
        {
            File.AppendAllText(GlobalLib.GetPath(file), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + text + Environment.NewLine);
        }
    }
}
