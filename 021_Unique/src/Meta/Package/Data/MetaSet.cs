using System.Collections.Generic;

namespace Unique.Meta.Package.Data
{
    /// <summary>
    /// The tables that a custom command, a validation or an import hands back to the client. A new
    /// set holds one empty table.
    /// </summary>
    public class MetaSet
    {
        public List<MetaTable> Tables { get; set; } = new List<MetaTable>();

        public static MetaSet GetNewMetaSet()
        {
            MetaSet set = new MetaSet();
            set.Tables.Add(MetaTable.GetNewMetaTable());
            return set;
        }
    }
}
