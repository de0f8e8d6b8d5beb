/*
 * Tests the static CNN settings and identity code: setting.xml is written beside the test host,
 * the appdb description table is seeded, and the tests check the connection string, the printer
 * and package tables, and the restaurant fields that CNN fills. The last test compiles a resource
 * assembly with resgen and al, runs the example program under mono, and reads its printed lines.
 * Tests run one at a time because CNN and GlobalConstants keep shared static state.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Printtool.Tests
{
    /// <summary>
    /// CNN's settings and identity. setting.xml goes where the program reads it, beside the
    /// executable (the test host here), and the server's appdb holds the description rows.
    /// </summary>
    public class CnnTests : IDisposable
    {
        /// <summary>
        /// The file each test writes through WriteSettings and Dispose deletes again.
        /// </summary>
        private readonly string settingXml = GlobalLib.GetPath(GlobalConstants.SETTING_XML);

        public CnnTests()
        {
            // Clears the DBname that another test may have set, so the connection falls back to
            // appdb.
            CNN.DBname = "";
            IDbConnection conn = GlobalLib.InitDB("server=127.0.0.1;user id=appuser; password=YOUR_PASSWORD; database=appdb");
            GlobalLib.UpdateDB(conn, "delete from description", null);
            // Two description rows are seeded; the settings test expects the values from ID 1 (3
            // and 4).
            GlobalLib.UpdateDB(conn, "insert into description (ID, bagprinter, reportprinter) values (1, 3, 4), (2, 7, 8)", null);
            conn.Close();
        }

        public void Dispose()
        {
            File.Delete(settingXml);
        }

        private void WriteSettings(int packageColumns)
        {
            // With packageColumns 3, this gives "<C1>1</C1><C2>2</C2><C3>3</C3>".
            string package = string.Concat(Enumerable.Range(1, packageColumns).Select(i => "<C" + i + ">" + i + "</C" + i + ">"));
            File.WriteAllText(settingXml, "<setting><PrinterSetting><PrinterID>1</PrinterID><PrinterName>PDF</PrinterName></PrinterSetting>"
                + "<AdditionalPackageSeeting>" + package + "</AdditionalPackageSeeting></setting>");
        }

        [Fact]
        public void GetSettingInfoReadsTheServerThePrintersAndTheFirstDescription()
        {
            WriteSettings(5);
            CNN.getsettinginfo();
            // The expected string includes "pooling=false;Allow Zero Datetime=true", which is
            // appended after the database name.
            Assert.Equal("server=127.0.0.1;user id=appuser; password=YOUR_PASSWORD; database=appdb; pooling=false;Allow Zero Datetime=true", CNN.GetConnectionString());
            Assert.Equal("PDF", CNN.printertb.Rows[0]["PrinterName"]);
            Assert.True(GlobalConstants.blnHasAddPackageTB);
            Assert.Equal(new[] { 3, 4 }, new[] { CNN.bagprinter, CNN.reportprinter });
        }

        [Fact]
        public void APackageTableOfFourColumnsIsDropped()
        {
            // Five package columns keep the table (see the test above), but four leave
            // blnHasAddPackageTB false and additionalPackageTB null.
            WriteSettings(4);
            CNN.getsettinginfo();
            Assert.False(GlobalConstants.blnHasAddPackageTB);
            Assert.Null(CNN.additionalPackageTB);
        }

        [Fact]
        public void BuiltConstrFallsBackToLocalhostAndAppdb()
        {
            string connStr = null;
            // An empty server becomes localhost, and an empty DBname becomes appdb.
            GlobalLib.builtconstr("", ref connStr);
            Assert.Equal("server=localhost;user id=appuser; password=YOUR_PASSWORD; database=appdb; pooling=false;Allow Zero Datetime=true", connStr);
            CNN.DBname = "pos";
            GlobalLib.builtconstr("db1", ref connStr);
            Assert.StartsWith("server=db1;user id=appuser; password=YOUR_PASSWORD; database=pos;", connStr);
        }

        [Fact]
        public void GetResInfoBuildsTheIdentityFromTheResources()
        {
            CNN.getresinfo();
            // The name is followed by "\r\n" and the address lines are joined by "\n"; Origin
            // leaves out the state.
            Assert.Equal("Sample Restaurant\r\n1 Main St\nSpringfield, IL 62701", CNN.RESTARAUNT);
            Assert.Equal("1 Main St, Springfield 62701", CNN.Origin);
            Assert.Equal("217", CNN.currentAreaCode);
            Assert.Equal(new[] { "", "" }, new[] { CNN.resname2, CNN.email });
        }

        /// <summary>
        /// Runs the example beside a resource assembly built from the given entries.
        /// </summary>
        private static string[] RunExampleWith(string resources)
        {
            // Each run uses a fresh directory so the rebuilt RaldevelRes.dll can't clash with the
            // one beside the test host.
            string dir = Path.Combine(Path.GetTempPath(), "resinfo" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            foreach (string file in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory))
                File.Copy(file, Path.Combine(dir, Path.GetFileName(file)));
            File.WriteAllText(Path.Combine(dir, "resinfo.txt"), resources);
            // Removes the copied assembly so al writes a new one from these entries.
            File.Delete(Path.Combine(dir, "RaldevelRes.dll"));
            foreach (string command in new[] { "resgen resinfo.txt RaldevelRes.resinfo.resources", "al -embed:RaldevelRes.resinfo.resources -out:RaldevelRes.dll", "mono PrinttoolExample.exe" })
            {
                var run = Process.Start(new ProcessStartInfo("sh", "-c '" + command + "'") { WorkingDirectory = dir, UseShellExecute = false, RedirectStandardOutput = true });
                // Output is read to the end before WaitForExit, so a full output pipe can't block
                // the child process.
                string output = run.StandardOutput.ReadToEnd();
                run.WaitForExit();
                // Only the example's output is returned; the resgen and al output is read and
                // discarded.
                if (command.StartsWith("mono")) return output.Split('\n');
            }
            return null;
        }

        [Fact]
        public void BlankPartsAreLeftOutAndAShortPhoneHasNoAreaCode()
        {
            string[] lines = RunExampleWith("ResName=Diner\nStreetName=\nCityName=Springfield\nStateName=IL\nZipcode=\nTelinfo=21\nFaxinfo=\n");
            // Lines are split on '\n' alone, so the "\r" after the name stays. A blank street and
            // zip are left out of Origin, and a two-digit phone gives an empty area code.
            Assert.Equal(new[] { "RESTARAUNT: Diner\r", "", "Origin: Springfield", "currentAreaCode: " }, lines.Take(4));

            lines = RunExampleWith("ResName=Diner\nStreetName=1 Main St\nCityName=\nStateName=\nZipcode=62701\nTelinfo=2175550100\nFaxinfo=\n");
            // With city and state blank, Origin joins the street and zip, and the area code is the
            // first three digits of the phone.
            Assert.Equal(new[] { "RESTARAUNT: Diner\r", "1 Main St", "62701", "Origin: 1 Main St, 62701", "currentAreaCode: 217" }, lines.Take(5));
        }
    }
}
