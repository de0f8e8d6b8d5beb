/*
 * Tests GlobalLib's MySQL helpers against appdb on the local server, plus the ImageFormatUtils
 * lookups by GUID, MIME type and file extension. The constructor builds the connection string,
 * stores it in CNN.connStr for getDataTable, which takes no connection, and reseeds zipmap with
 * one full row and one row of NULLs before every test.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing.Imaging;
using System.Linq;
using Tests;
using Xunit;

namespace Printtool.Tests
{
    /// <summary>
    /// The MySQL helpers against appdb on the local server, with the account the code names, and
    /// the image format lookups.
    /// </summary>
    public class GlobalLibTests : IDisposable
    {
        private readonly IDbConnection conn;

        public GlobalLibTests()
        {
            CNN.DBname = "";
            string connStr = null;
            GlobalLib.builtconstr("127.0.0.1", ref connStr);
            // getDataTable takes no connection, so it reads the connection string from here.
            CNN.connStr = connStr;
            conn = GlobalLib.InitDB(connStr);
            GlobalLib.UpdateDB(conn, "delete from zipmap", null);
            // Row 10002 has NULL in cityname and charge, and the NULL tests read from it.
            GlobalLib.UpdateDB(conn, "insert into zipmap values ('10001', 'New York', 5), ('10002', NULL, NULL)", null);
        }

        public void Dispose()
        {
            conn.Close();
        }

        [Fact]
        public void TableFillInItsThreeFormsAndDbfillSavesAnEdit()
        {
            DataTable table = GlobalLib.TableFill(conn, "select * from zipmap order by zipcode", null);
            var filled = new DataTable();
            // The fill-an-existing-table form also takes a transaction.
            GlobalLib.TableFill(conn, "select * from zipmap", filled, conn.BeginTransaction());
            DataTable byRef = null;
            GlobalLib.TableFill(conn, "select * from zipmap", ref byRef);
            Assert.Equal(new[] { 2, 2, 2 }, new[] { table.Rows.Count, filled.Rows.Count, byRef.Rows.Count });

            table.Rows[0]["cityname"] = "Manhattan";
            // dbfill writes the edited row back through the select, and readfill then reads the
            // new value from the server.
            GlobalLib.dbfill(conn, "select * from zipmap", table);
            string city = null;
            GlobalLib.readfill(conn, ref city, "select cityname from zipmap where zipcode = '10001'");
            Assert.Equal("Manhattan", city);
            Assert.Equal(2, GlobalLib.getDataTable("select * from zipmap").Rows.Count);
        }

        [Fact]
        public void UpdateDBCountsRowsAndGivesZeroOnABadStatement()
        {
            Assert.Equal(2, GlobalLib.UpdateDB(conn, "update zipmap set charge = 1", null));
            // MessageBoxes records the texts of the message boxes shown inside this block.
            using (var boxes = new MessageBoxes())
            {
                Assert.Equal(0, GlobalLib.UpdateDB(conn, "update nosuchtable set a = 1", null));
                // A failed statement shows the server's error and then the statement, and UpdateDB
                // returns 0.
                Assert.Equal(new[] { "Table 'appdb.nosuchtable' doesn't exist", "update nosuchtable set a = 1" }, boxes.Texts);
            }
        }

        [Fact]
        public void InsertDBReturnsTheNewId()
        {
            // A temporary table exists only on this connection, so both inserts must use conn.
            GlobalLib.UpdateDB(conn, "create temporary table visits (ID int not null auto_increment primary key)", null);
            Assert.Equal(1, GlobalLib.InsertDB(conn, "insert into visits () values ()", null));
            Assert.Equal(2, GlobalLib.InsertDB(conn, "insert into visits () values ()", null));
        }

        [Fact]
        public void ReadfillAndReaddfillGiveZeroOrEmptyOnNull()
        {
            // Starting values of -1 show that each read overwrites its variable.
            int number = -1;
            string text = null;
            double money = -1, more = -1;
            GlobalLib.readfill(conn, ref number, "select charge from zipmap where zipcode = '10001'");
            GlobalLib.readfill(conn, ref money, "select charge / 2 from zipmap where zipcode = '10001'");
            GlobalLib.readdfill(conn, ref more, "select charge * 1.5 from zipmap where zipcode = '10001'");
            // charge is 5, so charge / 2 gives 2.5 and charge * 1.5 gives 7.5.
            Assert.Equal(new[] { 5, 2.5, 7.5 }, new[] { number, money, more });

            GlobalLib.readfill(conn, ref number, "select charge from zipmap where zipcode = '10002'");
            GlobalLib.readfill(conn, ref text, "select cityname from zipmap where zipcode = '10002'");
            GlobalLib.readfill(conn, ref money, "select charge from zipmap where zipcode = '10002'");
            GlobalLib.readdfill(conn, ref more, "select charge from zipmap where zipcode = '10002'");
            // A NULL result gives 0, "" or 0.0 instead of leaving the old value.
            Assert.Equal(new object[] { 0, "", 0.0, 0.0 }, new object[] { number, text, money, more });
        }

        [Fact]
        public void StructureDateAndDataSetReads()
        {
            // The leftover "old" entry is gone afterwards, so GetStructionInfo clears the list
            // before it fills it.
            var columns = new ArrayList { "old" };
            GlobalLib.GetStructionInfo(conn, "show columns from zipmap", columns);
            Assert.Equal(new object[] { "zipcode", "cityname", "charge" }, columns.ToArray());

            Assert.True(Math.Abs((GlobalLib.GetServerDateTime(conn) - DateTime.Now).TotalMinutes) < 1);

            DataSet set = null;
            // Two statements in one command fill two tables in the DataSet.
            GlobalLib.SetFill(conn, "select * from zipmap; select * from description", ref set);
            Assert.Equal(2, set.Tables.Count);

            // A NULL first column ends the read, and the reader is closed for the next command.
            Assert.ThrowsAny<Exception>(() => GlobalLib.GetStructionInfo(conn, "select cityname from zipmap order by zipcode", columns));
            // Ordered by zipcode, only the first row's city is read before the NULL row.
            Assert.Equal(new object[] { "New York" }, columns.ToArray());
            int count = 0;
            GlobalLib.readfill(conn, ref count, "select count(*) from zipmap");
            Assert.Equal(2, count);
        }

        [Fact]
        public void ImageFormatsByIdMimeAndExtension()
        {
            Assert.Equal(ImageFormat.Png, ImageFormatUtils.FromID(ImageFormat.Png.Guid));
            Guid unknown = Guid.NewGuid();
            // A GUID with no matching format still gives an ImageFormat that carries that GUID.
            Assert.Equal(unknown, ImageFormatUtils.FromID(unknown).Guid);

            // MIME lookup ignores case, and an unknown MIME type gives null.
            Assert.Equal(ImageFormat.Jpeg, ImageFormatUtils.FromMime("image/JPEG"));
            Assert.Equal("image/jpeg", ImageFormatUtils.CodecFromMime("image/jpeg").MimeType);
            Assert.Null(ImageFormatUtils.FromMime("image/none"));

            Assert.Equal(ImageFormat.Png, ImageFormatUtils.FromExtension("logo.PNG"));
            // Only the part after the last dot counts, in any case; a name with no extension, or
            // an unknown one, gives null.
            Assert.Equal("image/png", ImageFormatUtils.CodecFromExtension("a.b.png").MimeType);
            Assert.Null(ImageFormatUtils.CodecFromExtension("logo"));
            Assert.Null(ImageFormatUtils.FromExtension("logo.xyz"));
        }
    }
}
