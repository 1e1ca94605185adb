using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Unique.DBCommandTools;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta.DBSchema;
using Unique.Utilities;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// The database the tool works on (connection and name) and the commands that depend on the
    /// order of others: the foreign keys of new tables, which run once every new table exists, and
    /// the new views, ordered so that a view comes after the views it reads.
    /// </summary>
    public class DbUtil
    {
        public string ConnString { get; set; }

        public string DatabaseName { get; set; }

        /// <summary>Import record GUID by metadata key, for linking logged commands to their import.</summary>
        public Dictionary<string, Guid> FileImportGuidLinkerDictionary { get; set; }

        public HashSet<SyntaxBuilder> FKAlterTablesHash { get; private set; } = new HashSet<SyntaxBuilder>();

        public HashSet<SyntaxBuilder> CreateViewsWithDependenciesHash { get; private set; } = new HashSet<SyntaxBuilder>();

        private List<SyntaxBuilder> _newViews = new List<SyntaxBuilder>();

        public List<SyntaxBuilder> SetNewViewsBuild
        {
            set { _newViews = value ?? new List<SyntaxBuilder>(); }
        }

        /// <summary>
        /// Creates the table of a schema metadata item in the current database, with its keys,
        /// foreign keys and indexes; a failing command throws.
        /// </summary>
        public static void AddNewTableMetadataItem(DTOBasic metadataItem)
        {
            RootDefinition schema = RootDefinition.DeserializeJSON(metadataItem, true);
            SyntaxBuilder table = new NewTableBuild(schema).BuildTable(null);
            foreach (SyntaxBuilder command in new[] { table }.Concat(table.ForeignKeyQueries)
                         .Concat(schema.Table.IndexList.Select(index => NewTableBuild.BuildIndex(schema.Key, index, null))))
            {
                DBCommandTool.INITIALIZE_RUN_RAW_CMD(command.SYNTAX);
            }
        }

        /// <summary>Adds one field of a schema metadata item to its table in the current database.</summary>
        public static void AddNewColumnFromMetadataItem(DTOBasic metadataItem, string columnName)
        {
            RootDefinition schema = RootDefinition.DeserializeJSON(metadataItem, true);
            FieldDefinition field = schema.FieldList.FirstOrDefault(f => string.Equals(f.Name, columnName, StringComparison.OrdinalIgnoreCase));
            if (field == null)
            {
                throw new UniqueException("Column " + columnName + " was not found in the metadata of table " + schema.Key + ".");
            }
            DBCommandTool.INITIALIZE_RUN_RAW_CMD("ALTER TABLE " + SyntaxText.Quote(schema.Key) + " ADD " + SyntaxText.ColumnDefinition(field, true));
        }

        /// <summary>Collects the foreign keys that the new tables carry.</summary>
        public void ParseTableAndConstraintQueries(List<SyntaxBuilder> newTables)
        {
            FKAlterTablesHash = new HashSet<SyntaxBuilder>();
            foreach (SyntaxBuilder table in newTables)
            {
                foreach (SyntaxBuilder fk in table.ForeignKeyQueries)
                {
                    FKAlterTablesHash.Add(fk);
                }
            }
        }

        /// <summary>
        /// Orders the new views so that each one comes after the new views its query names. Views
        /// that name each other in a cycle keep their given order.
        /// </summary>
        public void ParseViewQueries()
        {
            CreateViewsWithDependenciesHash = new HashSet<SyntaxBuilder>();
            var pending = new List<SyntaxBuilder>(_newViews);
            var placed = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            while (pending.Count > 0)
            {
                SyntaxBuilder next = pending.FirstOrDefault(view => !pending.Any(other => other != view && !placed.Contains(other.ObjectName) && Names(view, other.ObjectName)))
                                     ?? pending[0];
                CreateViewsWithDependenciesHash.Add(next);
                placed.Add(next.ObjectName);
                pending.Remove(next);
            }
        }

        private static bool Names(SyntaxBuilder view, string objectName)
        {
            if (string.IsNullOrEmpty(objectName) || string.Equals(view.ObjectName, objectName, StringComparison.OrdinalIgnoreCase)) return false;
            return Regex.IsMatch(view.SYNTAX, @"(?<![\w])\[?" + Regex.Escape(objectName) + @"\]?(?![\w])", RegexOptions.IgnoreCase);
        }
    }
}
