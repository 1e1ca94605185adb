/*
 * Describes one bulk-change target: its table, an optional find query, the key column name used
 * for updates and deletes, per-field dependency definitions and three field groups. Each group
 * returns its own value when set and CommonFields otherwise.
 */
using System;
using System.Collections.Generic;

namespace Unique.Framework.BulkChange.Definition
{
    public class BulkChangeDefinition
    {
        private IEnumerable<SchemaField> m_findFields;
        private IEnumerable<SchemaField> m_externalFields;
        private IEnumerable<SchemaField> m_defaultFields;

        public string Table;
        public BulkChangeTargetType TargetKey { get; set; }
        public string FindQuery;
        public string Caption;
        public Dictionary<string, DependencyFieldDefinition> DependencyFieldDefinitions = new Dictionary<string, DependencyFieldDefinition>();
        /// <summary>
        /// Updates and deletes use this as the key column of the found records.
        /// </summary>
        public string GUID = "GUID"; // CONVENTION: since most tables follow this convention to name a unique record identifier
        public IEnumerable<SchemaField> CommonFields { get; set; }

        private IEnumerable<SchemaField> GetFieldOrCommonField(IEnumerable<SchemaField> fld)
        {
            // Only null falls back; an empty set stays empty.
            return fld != null ? fld : CommonFields;
        }
        public IEnumerable<SchemaField> FindFields { get { return GetFieldOrCommonField(m_findFields); } set { m_findFields = value; } }
        public IEnumerable<SchemaField> ExternalFields { get { return GetFieldOrCommonField(m_externalFields); } set { m_externalFields = value; } }
        public IEnumerable<SchemaField> DefaultFields { get { return GetFieldOrCommonField(m_defaultFields); } set { m_defaultFields = value; } }

        public void AddLocalDependency(DependencyFieldDefinition dep)
        {
            // Keyed by dep.Field; adding a second definition for the same field throws.
            DependencyFieldDefinitions.Add(dep.Field, dep);
        }

        /// <summary>
        /// Lazily yields every name except "GUID" in any letter case, e.g. ["Guid", "Name"] gives
        /// ["Name"]. Being static, it checks the literal name, not the GUID field.
        /// </summary>
        public static IEnumerable<string> RemoveGUID(IEnumerable<string> flds)
        {
            foreach (var fld in flds)
            {
                if (!fld.Equals("GUID", System.StringComparison.OrdinalIgnoreCase))
                { 
                    yield return fld;
                }
            }
        }
    }

    /// <summary>
    /// A table name with its field names; callers flatten Fields across tables with SelectMany.
    /// </summary>
    public class SchemaField
    { 
        public string TableName;
        public IEnumerable<String> Fields;
    }
}
