using System.Collections.Generic;

namespace Unique.Meta.Package.Data
{
    /// <summary>
    /// A row of a MetaTable: one value per column, in column order. IsNew marks a row that is to be
    /// added rather than one that already stands.
    /// </summary>
    public class MetaRow
    {
        public MetaRow(bool isNew)
        {
            IsNew = isNew;
        }

        public bool IsNew { get; set; }

        public List<object> Data { get; set; } = new List<object>();
    }
}
