using System;
using System.Collections.Generic;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// The commands that bring one database in line with the schema metadata, one list per step of
    /// the update, in the order the Updater runs them.
    /// </summary>
    public class DatabaseProperties
    {
        public List<SyntaxBuilder> DeleteViews { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> AlterDatabases { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> BeginningQueries { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> NewTables { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> AlterTables { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> CreateIndexes { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> DeleteTables { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> NewViews { get; } = new List<SyntaxBuilder>();
        public List<SyntaxBuilder> FinalizeQueries { get; } = new List<SyntaxBuilder>();

        /// <summary>
        /// Adds a DROP TABLE for each table of the delete list that the database still holds;
        /// tables already gone are left out.
        /// </summary>
        public void LoadTableDeletes(List<string> deletedTables, HashSet<string> existingTableNames, Guid? importGuid)
        {
            foreach (string table in deletedTables)
            {
                if (!existingTableNames.Contains(table)) continue;
                DeleteTables.Add(new SyntaxBuilder(QueryType.DeleteTable, "DROP TABLE " + SyntaxText.Quote(table))
                {
                    ObjectName = table,
                    IsRiskyQuery = true,
                    RelatedImportRecordGuid = importGuid
                });
            }
        }
    }
}
