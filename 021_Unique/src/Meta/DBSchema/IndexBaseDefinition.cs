/*
 * Holds the shared shape of an index or unique key: its name, owning table key, ordered key fields
 * and storage options.
 */
using System.Collections.Generic;
using System.Linq;

namespace Unique.Meta.DBSchema
{
    public class IndexBaseDefinition
    {
        public IndexBaseDefinition()
        {
            FieldList = new List<IndexField>();
        }

        public string IndexName { get; set; }

        public string TableKey { get; set; }
        
        public List<IndexField> FieldList { get; set; }
        
        public bool IgnoreNulls { get; set; }

        public string FileGroup { get; set; }

        public bool? IsClustered { get; set; }

        /// <summary>
        /// Returns the field names in index order without their sort direction, so an index on Name
        /// DESC yields just Name.
        /// </summary>
        public List<string> GetFieldNameList()
        {
            List<string> stringList = new List<string>(FieldList.Count());
            foreach (IndexField field in FieldList)
            {
                stringList.Add(field.FieldName);
            }
            return stringList;
        }

        public override string ToString()
        {
            return IndexName + ", Table: " + TableKey;
        }
    }
}
