using System.Data;
using MySql.Data.MySqlClient;
using Tests;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace ReadPhoneNum.Tests
{
    /// <summary>
    /// The MySQL helpers against appdb on the local server, with the account the code names.
    /// </summary>
    public class GlobalLibTests : System.IDisposable
    {
        private readonly IDbConnection conn;

        public GlobalLibTests()
        {
            string connStr = null;
            // builtconstr fills connStr through ref. The rows are reset only after InitDB
            // succeeds, so a failed open fails every test here before any data is touched.
            GlobalLib.builtconstr("127.0.0.1", ref connStr);
            conn = null;
            Assert.True(GlobalLib.InitDB(ref conn, connStr));
            // Emptying zipmap first means every test starts from exactly the two rows inserted
            // next, whatever an earlier test changed.
            GlobalLib.UpdateDB(conn, "delete from zipmap");
            GlobalLib.UpdateDB(conn, "insert into zipmap values ('10001', 'New York', 5), ('10002', NULL, NULL)");
        }

        public void Dispose()
        {
            conn.Close();
        }

        [Fact]
        public void BuiltConstrNamesTheServerOrLocalhost()
        {
            string connStr = null;
            GlobalLib.builtconstr("", ref connStr);
            // An empty server name yields localhost, and a named server changes only the server
            // part of the string.
            Assert.Equal("server=localhost;user id=appuser; password=<password>; database=appdb; pooling=false", connStr);
            GlobalLib.builtconstr("db1", ref connStr);
            Assert.StartsWith("server=db1;user id=appuser;", connStr);
        }

        [Fact]
        public void InitDBWithABadPasswordShowsTheServerMessage()
        {
            IDbConnection bad = null;
            using (var boxes = new MessageBoxes())
            {
                Assert.False(GlobalLib.InitDB(ref bad, "server=127.0.0.1;user id=appuser; password=wrong; database=appdb"));
                // Assert.Single also proves that InitDB shows exactly one message box when the
                // open fails.
                Assert.Contains("Access denied for user 'appuser'", Assert.Single(boxes.Texts));
            }
            // Even after failing, InitDB leaves a connection object in bad, and it is closed.
            Assert.Equal(ConnectionState.Closed, bad.State);
        }

        [Fact]
        public void InitOdbcConnOpensWithTheStaticString()
        {
            MySqlConnection local = null;
            GlobalLib.InitOdbcConn(ref local);
            Assert.Equal(ConnectionState.Open, local.State);
            local.Close();
        }

        [Fact]
        public void TableFillAndDbfillSaveAnEdit()
        {
            DataTable table = null;
            GlobalLib.TableFill(conn, "select * from zipmap order by zipcode", ref table);
            Assert.Equal(2, table.Rows.Count);
            table.Rows[0]["cityname"] = "Manhattan";
            // readfill then reads the value back from the server, so the check covers the database
            // and not only the in-memory table.
            GlobalLib.dbfill(conn, "select * from zipmap", table);
            string city = null;
            GlobalLib.readfill(conn, ref city, "select cityname from zipmap where zipcode = '10001'");
            Assert.Equal("Manhattan", city);
        }

        [Fact]
        public void UpdateDBCountsRowsAndGivesZeroOnABadStatement()
        {
            // Two rows are affected because the constructor left exactly two in zipmap.
            Assert.Equal(2, GlobalLib.UpdateDB(conn, "update zipmap set charge = 1"));
            using (var boxes = new MessageBoxes())
            {
                Assert.Equal(0, GlobalLib.UpdateDB(conn, "update nosuchtable set a = 1"));
                // On a bad statement UpdateDB returns 0 and shows two boxes: the server's error
                // first, then the statement itself.
                Assert.Equal(new[] { "Table 'appdb.nosuchtable' doesn't exist", "update nosuchtable set a = 1" }, boxes.Texts);
            }
        }

        [Fact]
        public void ReadfillReadsEachTypeAndNullAsEmpty()
        {
            int number = -1;
            string text = null;
            double money = -1;
            GlobalLib.readfill(conn, ref number, "select charge from zipmap where zipcode = '10001'");
            GlobalLib.readfill(conn, ref text, "select cityname from zipmap where zipcode = '10001'");
            GlobalLib.readfill(conn, ref money, "select charge / 2 from zipmap where zipcode = '10001'");
            Assert.Equal(5, number);
            Assert.Equal("New York", text);
            Assert.Equal(2.5, money);

            // The second zipcode's row holds NULL city and charge. These reads check that a null
            // comes back as 0, an empty string or 0.0, not as the earlier values.
            GlobalLib.readfill(conn, ref number, "select charge from zipmap where zipcode = '10002'");
            GlobalLib.readfill(conn, ref text, "select cityname from zipmap where zipcode = '10002'");
            GlobalLib.readfill(conn, ref money, "select charge / 2 from zipmap where zipcode = '10002'");
            Assert.Equal(0, number);
            Assert.Equal("", text);
            Assert.Equal(0, money);
        }
    }
}
