/*
 * Builds an in-memory picture of a SQL Server database for the schema comparison. Load first
 * groups the rows of SimpleStatic.GetColumnsInTables_ViewsInDatabase into one column dictionary
 * per base table and a map from view name to view text. It then opens its own connection to
 * collect constraint names, index names and the tables that have a primary key. Every lookup
 * ignores case. RenameTable, RenameColumn and HasColumn let the comparer keep this picture in step
 * with the renames and drops it queues, so later checks see the database as those commands will
 * leave it.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// What a database holds, read from its catalog views: the base tables with their columns,
    /// the views with their text, and the constraint and index names.
    /// </summary>
    internal class ExistingDatabase
    {
        /// <summary>
        /// Table name, then column name, to column; both levels ignore case, so names that differ
        /// only in case are one entry.
        /// </summary>
        public Dictionary<string, Dictionary<string, TableColumn>> Tables { get; } = new Dictionary<string, Dictionary<string, TableColumn>>(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, string> Views { get; } = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        public HashSet<string> ConstraintAndIndexNames { get; } = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        public HashSet<string> TablesWithPrimaryKey { get; } = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        public static ExistingDatabase Load(string connString)
        {
            var db = new ExistingDatabase();
            foreach (ExistingTablesColumnsViews row in SimpleStatic.GetColumnsInTables_ViewsInDatabase(connString))
            {
                if (row.IsView)
                {
                    // A view has one row per column, each carrying the same text; only name and
                    // text are kept here, and a null text is stored as empty.
                    db.Views[row.TableName] = row.ViewDefinition ?? string.Empty;
                    continue;
                }
                Dictionary<string, TableColumn> columns;
                if (!db.Tables.TryGetValue(row.TableName, out columns))
                {
                    columns = new Dictionary<string, TableColumn>(StringComparer.OrdinalIgnoreCase);
                    db.Tables[row.TableName] = columns;
                }
                // A repeated column row replaces the earlier entry instead of throwing.
                columns[row.ColumnName] = new TableColumn { Name = row.ColumnName, DataType = row.DataType, MaxLength = row.MaxLength, IsNullable = row.IsNullable };
            }

            using (SqlConnection conn = new SqlConnection(connString))
            {
                conn.Open();
                // Constraint names and index names share one set, so a name found as either one
                // counts as already present.
                Read(conn, "SELECT CONSTRAINT_NAME, TABLE_NAME, CONSTRAINT_TYPE FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS",
                    r =>
                    {
                        db.ConstraintAndIndexNames.Add(r.GetString(0));
                        // Marks the table as keyed whatever the key is called; the comparer then
                        // adds no second primary key to it.
                        if (string.Equals(r.GetString(2), "PRIMARY KEY", StringComparison.OrdinalIgnoreCase)) db.TablesWithPrimaryKey.Add(r.GetString(1));
                    });
                Read(conn, "SELECT i.name FROM sys.indexes i WHERE i.name IS NOT NULL",
                    r => db.ConstraintAndIndexNames.Add(r.GetString(0)));
            }
            return db;
        }

        private static void Read(SqlConnection conn, string query, Action<SqlDataReader> row)
        {
            using (SqlCommand cmd = new SqlCommand(query, conn))
            using (SqlDataReader reader = cmd.ExecuteReader())
            {
                while (reader.Read()) row(reader);
            }
        }

        /// <summary>Moves a table's columns to its new name, as a rename in the database does.</summary>
        public void RenameTable(string oldName, string newName)
        {
            // Throws when oldName is absent; the comparer checks that the old name exists and the
            // new one does not before calling. The same column dictionary moves, so its entries
            // are kept.
            Dictionary<string, TableColumn> columns = Tables[oldName];
            Tables.Remove(oldName);
            Tables[newName] = columns;
            if (TablesWithPrimaryKey.Remove(oldName)) TablesWithPrimaryKey.Add(newName);
        }

        public void RenameColumn(string table, string oldName, string newName)
        {
            // Throws if the table or column is missing. The same TableColumn object is renamed and
            // stored again under its new key.
            TableColumn column = Tables[table][oldName];
            Tables[table].Remove(oldName);
            column.Name = newName;
            Tables[table][newName] = column;
        }

        public bool HasColumn(string table, string column)
        {
            Dictionary<string, TableColumn> columns;
            return Tables.TryGetValue(table, out columns) && columns.ContainsKey(column);
        }
    }
}
