using System.Collections.Generic;

namespace Unique.Meta.Package.Data
{
    /// <summary>
    /// One table of a MetaSet: its columns in order, and rows whose Data values follow that order.
    /// SchemaKey names the schema (or dialog) the columns are read against.
    /// </summary>
    public class MetaTable
    {
        public string SchemaKey { get; set; }

        public List<MetaColumn> Columns { get; set; } = new List<MetaColumn>();

        public List<MetaRow> Rows { get; set; } = new List<MetaRow>();

        public static MetaTable GetNewMetaTable()
        {
            return new MetaTable();
        }
    }
}
