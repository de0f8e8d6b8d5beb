using System;
using System.Data;
using System.Xml;
using System.IO;

namespace prisatra
{
    public sealed class XmlClass
    {
        /// <summary>
        /// 將 XML 格式存於字串 s 中的資料讀出來，放到 XmlDocument物件 型態的函數傳回值
        /// </summary>
        /// <param name="xml"> xml 格式存於字串</param>
        /// <returns>XmlDocument物件 型態的函數傳回值</returns>
        public static XmlDocument getXmlDoc(string xml)
        {
            // LoadXml throws XmlException on malformed input, and nothing here catches it.
            XmlDocument xmldoc = new XmlDocument();
            xmldoc.LoadXml(xml);
            return xmldoc;
        }
        /// <summary>
        /// 擷取特定名稱的節點值
        /// </summary>
        /// <param name="NodeName">節點名稱</param>
        /// <param name="xmldoc">來源文件</param>
        /// <returns>擷取的結果之節點值</returns>
        public static string getNodeValue(string NodeName, XmlDocument xmldoc)
        {
            string str = string.Empty;
            try
            {
                // Any failure, such as no element with that name, null xmldoc or a missing first
                // item, is swallowed, so the caller gets an empty string and can't tell "absent"
                // from "empty text".
                str = xmldoc.GetElementsByTagName(NodeName)[0].InnerText;
            }
            catch (Exception ex)
            {				
			}
            return str;
        }
        /// <summary>
        /// 擷取特定名稱的節點集
        /// </summary>
        /// <param name="NodeName">節點名稱</param>
        /// <param name="xmldoc">來源文件</param>
        /// <returns>擷取的結果之節點集</returns>
        public static XmlNodeList getNodeList(string NodeName, XmlDocument xmldoc)
        {
            // Stays null only if the lookup throws, for example when xmldoc is null. A name with
            // no matches gives an empty list, not null.
            XmlNodeList xnl = null;
            try
            {
                xnl = xmldoc.GetElementsByTagName(NodeName);
            }
            catch (Exception ex)
            {			
			}
            return xnl;
        }

        /// <summary>
        /// 傳回 DataTable 成為以 XML 格式存於字串 s 的函數傳回值
        /// </summary>
        /// <param name="dt">DataTable 物件</param>
        /// <returns>XML格式的字串</returns>
        public static string ToXmlString(DataTable dt)
        {
            StringWriter StrWriter = new StringWriter();
            try
            {
                // Writes the rows without an inline schema, because WriteXml(TextWriter) uses the
                // default write mode.
                dt.WriteXml(StrWriter);
                return StrWriter.ToString();
            }
            catch
            {
                throw;
            }
            finally
            {
                StrWriter.Dispose();
            }
        }

        /// <summary>
        /// 傳回 DataSet 成為以 XML 格式存於字串 s 的函數傳回值
        /// </summary>
        /// <param name="ds">DataSet 物件</param>
        /// <returns>XML格式的字串</returns>
        public static string ToXmlString(DataSet ds)
        {
            StringWriter sw = new StringWriter();
            try
            {
                // IgnoreSchema leaves out the schema, so reading it back infers every column as a
                // string.
                ds.WriteXml(sw, XmlWriteMode.IgnoreSchema);
                return sw.ToString();
            }
            catch
            {
                throw;
            }
            finally
            {
                sw.Dispose();
            }
        }

        /// <summary>
        /// 將XML格式的字串轉換成 DataSet 型態
        /// </summary>
        /// <param name="xml">XML格式的字串</param>
        /// <returns>DataSet 物件</returns>
        public static DataSet XmlToDataSet(string xml)
        {
            try
            {
                // ReadXml infers the tables from the element structure. A string with no repeating
                // elements may give zero tables.
                StringReader sr = new StringReader(xml);
                DataSet ds = new DataSet();
                ds.ReadXml(sr);
                return ds;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// 將XML格式的字串轉換成 DataTable 型態
        /// </summary>
        /// <param name="xmlData">XML格式的字串</param>
        /// <param name="TableIndex">XML格式字串轉換後的資料表順序值</param>
        /// <returns>DataTable 物件</returns>
        public static DataTable ToDataTable(string xmlData, int TableIndex)
        {
            try
            {
                // Throws IndexOutOfRangeException when TableIndex is outside the number of tables
                // the XML inferred to.
                return XmlToDataSet(xmlData).Tables[TableIndex];
            }
            catch
            {
                throw;
            }
        }
        /// <summary>
        /// 擷取特定名稱的節點值
        /// </summary>
        /// <param name="NodeName">節點名稱</param>
        /// <param name="xnl">來源節點</param>
        /// <returns>擷取的結果之節點值</returns>
        public static string getNodeValue(string NodeName, XmlNode xnl)
        {
            string str = string.Empty;
            try
            {
                // The cast throws for a node that is not an element, and the catch below turns
                // that into an empty string.
                XmlElement xeRoot = (XmlElement)xnl;
                str = xeRoot.GetElementsByTagName(NodeName)[0].InnerText;
            }
            catch
            {
            }
            return str;
        }
        /// <summary>
        /// 擷取 XmlNodeList 的結構，轉換成 DataTable 後回傳。
        /// </summary>
        /// <param name="xnl">XmlNodeList 類別的值</param>
        /// <returns>從 XmlNodeList 轉換而來的 DataTable </returns>
        public static DataTable ConvertXmlNodeListToDataTable(XmlNodeList xnl)
        {
            DataTable dt = new DataTable();
            int _n1 = 0;
            // An empty list gives an empty table.
            if (xnl.Count == 0)
                return dt;
            foreach (XmlNode _xn in xnl.Item(0).ChildNodes)
            {
                _n1 += 1;
                DataColumn dc = new DataColumn(_xn.Name, System.Type.GetType("System.String"));
                if (dt.Columns.Contains(_xn.Name))
                {
                    // A repeated child name gets the running child position appended. For example,
                    // children a,b,a become columns a, b, a3.
                    dt.Columns.Add(dc.ColumnName = dc.ColumnName + _n1.ToString());
                }
                else
                    dt.Columns.Add(dc);
            }
            int n2 = dt.Columns.Count;
            for (int i = 0; i < xnl.Count; i++)
            {
                DataRow dr = dt.NewRow();
                for (int j = 0; j < n2; j++)
                {
                    // Matched by position, not by name, so this relies on every node having the
                    // same child layout as the first; a node with fewer children leaves the rest empty.
                    dr[j] = xnl.Item(i).ChildNodes[j]?.InnerText ?? "";
                }
                dt.Rows.Add(dr);
            }
            return dt;
        }
    }
}
