/*
 * Checks XmlClass's conversions between data sets, XML strings, documents and node lists. Also
 * checks ImageFormatUtils's lookups of image formats and codecs by GUID, MIME type and file
 * extension, including the cases where nothing matches.
 */
using System;
using System.Data;
using System.Drawing.Imaging;
using prisatra;
using Xunit;

namespace postool.Tests
{
    /// <summary>
    /// The public helpers beside the tool: XML conversions and image format lookups.
    /// </summary>
    public class HelperTests
    {
        [Fact]
        public void XmlRoundTripsThroughTablesAndNodes()
        {
            var table = new DataTable("zip");
            table.Columns.Add("code");
            table.Columns.Add("city");
            table.Rows.Add("10001", "New York");
            table.Rows.Add("10002", "Albany");
            var set = new DataSet("zips");
            set.Tables.Add(table);

            // The set's XML is read back and table 0 taken, so the second row returns with both
            // columns as strings.
            DataTable back = XmlClass.ToDataTable(XmlClass.ToXmlString(set), 0);
            Assert.Equal(new object[] { "10002", "Albany" }, back.Rows[1].ItemArray);
            Assert.Contains("<city>New York</city>", XmlClass.ToXmlString(table));

            var doc = XmlClass.getXmlDoc(XmlClass.ToXmlString(set));
            Assert.Equal("New York", XmlClass.getNodeValue("city", doc));
            // A name that matches no node gives an empty string rather than null.
            Assert.Equal("", XmlClass.getNodeValue("none", doc));
            Assert.Equal("Albany", XmlClass.getNodeValue("city", XmlClass.getNodeList("zip", doc)[1]));

            DataTable nodes = XmlClass.ConvertXmlNodeListToDataTable(XmlClass.getNodeList("zip", XmlClass.getXmlDoc("<r><zip><a>1</a><b>2</b><a>3</a></zip></r>")));
            // A repeated child name gets a distinct column, a3 here, so all three values fit in
            // one row.
            Assert.Equal(new[] { "a", "b", "a3" }, new[] { nodes.Columns[0].ColumnName, nodes.Columns[1].ColumnName, nodes.Columns[2].ColumnName });
            Assert.Equal(new object[] { "1", "2", "3" }, nodes.Rows[0].ItemArray);

            // A later node without the last child, and a name that matches no node.
            nodes = XmlClass.ConvertXmlNodeListToDataTable(XmlClass.getNodeList("zip", XmlClass.getXmlDoc("<r><zip><a>1</a><b>2</b></zip><zip><a>3</a></zip></r>")));
            // The columns come from the first node, so the second node's missing b reads as an
            // empty string.
            Assert.Equal(new object[] { "3", "" }, nodes.Rows[1].ItemArray);
            Assert.Equal(0, XmlClass.ConvertXmlNodeListToDataTable(XmlClass.getNodeList("none", XmlClass.getXmlDoc("<r/>"))).Rows.Count);
        }

        [Fact]
        public void ImageFormatsByIdMimeAndExtension()
        {
            Assert.Equal(ImageFormat.Gif, ImageFormatUtils.FromID(ImageFormat.Gif.Guid));
            Guid unknown = Guid.NewGuid();
            // An unknown GUID still gives a format that carries that GUID rather than null.
            Assert.Equal(unknown, ImageFormatUtils.FromID(unknown).Guid);
            // MIME lookup ignores case, as IMAGE/png finds Png, and so does extension lookup, as
            // JPG finds Jpeg.
            Assert.Equal(ImageFormat.Png, ImageFormatUtils.FromMime("IMAGE/png"));
            Assert.Null(ImageFormatUtils.CodecFromMime("image/none"));
            Assert.Equal(ImageFormat.Jpeg, ImageFormatUtils.FromExtension("photo.JPG"));
            Assert.Null(ImageFormatUtils.FromExtension("photo"));
            // An empty string throws ArgumentNullException, while a name with no extension gives
            // null.
            Assert.Throws<ArgumentNullException>(() => ImageFormatUtils.CodecFromExtension(""));
        }
    }
}
