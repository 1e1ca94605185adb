using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.Lib.Model.Display;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// Quick questions about the current database (the override connection when one is set).
    /// </summary>
    public static class SimpleStatic
    {
        /// <summary>The name is passed to OBJECT_ID as given, so it may be bracketed.</summary>
        public static bool TableExists(string tableName)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.ExecuteScalar<int?>("SELECT OBJECT_ID(@0, 'U')", tableName) != null;
            }
        }

        public static bool ColumnExists(string tableName, string columnName)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.ExecuteScalar<int>("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @0 AND COLUMN_NAME = @1", tableName, columnName) > 0;
            }
        }

        /// <summary>
        /// The declared length of a string or binary column; a (max) column counts as longer than
        /// any length, and a column without a length (or no such column) gives 0.
        /// </summary>
        public static int GetColumnMaxLength(string tableName, string columnName)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                int? length = db.ExecuteScalar<int?>("SELECT CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @0 AND COLUMN_NAME = @1", tableName, columnName);
                if (length == -1) return int.MaxValue;
                return length ?? 0;
            }
        }

        /// <summary>
        /// Every column of every table and view of the database that connString opens, or of the
        /// current database when it is null.
        /// </summary>
        public static HashSet<ExistingTablesColumnsViews> GetColumnsInTables_ViewsInDatabase(string connString)
        {
            var rows = new HashSet<ExistingTablesColumnsViews>();
            if (connString == null)
            {
                using (CairsSqlServerDB db = new CairsSqlServerDB())
                {
                    connString = db.ConnectionString;
                }
            }
            using (SqlConnection conn = new SqlConnection(connString))
            using (SqlCommand cmd = new SqlCommand(
                "SELECT c.TABLE_NAME, c.COLUMN_NAME, c.DATA_TYPE, c.CHARACTER_MAXIMUM_LENGTH, c.IS_NULLABLE, t.TABLE_TYPE, m.definition " +
                "FROM INFORMATION_SCHEMA.COLUMNS c INNER JOIN INFORMATION_SCHEMA.TABLES t ON t.TABLE_NAME = c.TABLE_NAME " +
                // The whole view text: INFORMATION_SCHEMA.VIEWS cuts VIEW_DEFINITION at 4000 characters.
                "LEFT OUTER JOIN sys.views v ON v.name = c.TABLE_NAME LEFT OUTER JOIN sys.sql_modules m ON m.object_id = v.object_id", conn))
            {
                // A whole database's columns with each view's text can take longer than the
                // default 30 seconds.
                cmd.CommandTimeout = 0;
                conn.Open();
                using (SqlDataReader r = cmd.ExecuteReader())
                {
                    while (r.Read())
                    {
                        rows.Add(new ExistingTablesColumnsViews
                        {
                            TableName = r.GetString(0),
                            ColumnName = r.GetString(1),
                            DataType = r.GetString(2),
                            MaxLength = r.IsDBNull(3) ? 0 : Convert.ToInt32(r.GetValue(3)),
                            IsNullable = string.Equals(r.GetString(4), "YES", StringComparison.OrdinalIgnoreCase),
                            IsView = string.Equals(r.GetString(5), "VIEW", StringComparison.OrdinalIgnoreCase),
                            ViewDefinition = r.IsDBNull(6) ? null : r.GetString(6)
                        });
                    }
                }
            }
            return rows;
        }
    }
}
