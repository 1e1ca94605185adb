/*
 * Carries a SQL query text and its typed parameters, and gets the results back as an XML string,
 * which GetResultsAsDataSet parses into a DataSet.
 */
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Xml;

namespace Unique.CAIRS.API.Area.SQLQuery.Model
{
    public class QueryModel
    {
        public string SqlQuery { get; set; }

        public List<ParameterModel> Parameters { get; set; }

        public bool ReturnAsMetaSet { get; set; }

        public string Results { get; set; }

        public DataSet GetResultsAsDataSet()
        {
            DataSet ds = new DataSet();

            using (System.IO.StringReader reader = new StringReader(this.Results))
            {
                // Prohibit makes a DOCTYPE in Results throw an XmlException, and the null resolver
                // stops the reader from loading external resources.
                XmlReaderSettings settings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null };
                using (XmlReader xmlReader = XmlReader.Create(reader, settings))
                {
                    ds.ReadXml(xmlReader);
                }
            }

            return ds;
        }
    }

    public class ParameterModel
    {
        public string ParameterName { get; set; }

        public DbType DbType { get; set; }

        public object Value { get; set; }
    }
}
