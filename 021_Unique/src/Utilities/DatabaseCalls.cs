using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta.Setting;

namespace Unique.Utilities
{
    /// <summary>
    /// Runs NPoco Sql on the product's database (CairsSqlServerDB). A "simple" query runs as it
    /// is; ExecuteQuery and ExecuteQueries run in a transaction, so a failing statement leaves
    /// nothing behind.
    /// </summary>
    public static class DatabaseCalls
    {
        /// <summary>Runs the statement on the given database, or on a new one; returns the rows affected.</summary>
        public static int ExecuteSimpleQuery(Sql sql, CairsSqlServerDB db = null)
        {
            if (db != null)
                return db.Execute(sql);
            using (CairsSqlServerDB newDb = new CairsSqlServerDB())
            {
                return newDb.Execute(sql);
            }
        }

        public static int ExecuteQuery(Sql sql)
        {
            return ExecuteQueries(new List<Sql> { sql });
        }

        /// <summary>Runs the statements in order in one transaction; returns the rows affected in all.</summary>
        public static int ExecuteQueries(List<Sql> sqlList)
        {
            int rows = 0;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                foreach (Sql sql in sqlList)
                {
                    // A batch that its builder left empty (nothing to rename) has nothing to run.
                    if (string.IsNullOrWhiteSpace(sql.SQL)) continue;
                    rows += db.Execute(sql);
                }
                transaction.Complete();
            }
            return rows;
        }

        /// <summary>Reads the rows into T; with useExtendedTimeout the command may run for the extended timeout.</summary>
        public static List<T> GenericFetch<T>(Sql sql, bool useExtendedTimeout)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                if (useExtendedTimeout) db.CommandTimeout = DAOSettings.CommandTimeoutExtended;
                return db.Fetch<T>(sql);
            }
        }

        /// <summary>
        /// Rows per page of GenericPage.
        /// </summary>
        public const int PageSize = 50;

        /// <summary>One page (numbered from 1) of the rows, PageSize rows to a page, with the total count.</summary>
        public static Page<T> GenericPage<T>(int page, Sql sql, bool useExtendedTimeout)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                if (useExtendedTimeout) db.CommandTimeout = DAOSettings.CommandTimeoutExtended;
                return new Page<T>(db.Page<T>(page, PageSize, sql));
            }
        }

        /// <summary>
        /// Runs one DAO command on the caller's connection (and so inside its transaction); returns
        /// the rows affected.
        /// </summary>
        public static int RunSingleDAOQuery(Unique.CoreBase.Root.DAOCore.IConnectionManager cnx, Unique.CoreBase.Root.DAOCore.ICommandBuilder query)
        {
            using (var cmd = query.BuildDbCommand(true))
            {
                return cnx.ExecutionManager.ExecuteNonQuery(cmd);
            }
        }

        /// <summary>
        /// Writes the records into the table in one bulk copy: each property that names a column
        /// (Column) goes to that column; a null goes in as NULL. No list or an empty one writes
        /// nothing.
        /// </summary>
        public static void BulkCopyInsert<T>(List<T> records, string tableName)
        {
            if (records == null || records.Count == 0) return;
            var columns = typeof(T).GetProperties()
                .Select(p => new { Property = p, Column = p.GetCustomAttribute<ColumnAttribute>(true) })
                .Where(c => c.Column != null)
                .ToList();
            var table = new DataTable(tableName);
            foreach (var column in columns)
            {
                table.Columns.Add(column.Column.Name ?? column.Property.Name, Nullable.GetUnderlyingType(column.Property.PropertyType) ?? column.Property.PropertyType);
            }
            foreach (T record in records)
            {
                table.Rows.Add(columns.Select(c => c.Property.GetValue(record) ?? DBNull.Value).ToArray());
            }
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var connection = new SqlConnection(db.ConnectionString))
            {
                connection.Open();
                using (var bulk = new SqlBulkCopy(connection) { DestinationTableName = tableName, BulkCopyTimeout = db.CommandTimeout })
                {
                    foreach (DataColumn column in table.Columns)
                    {
                        bulk.ColumnMappings.Add(column.ColumnName, column.ColumnName);
                    }
                    bulk.WriteToServer(table);
                }
            }
        }

        /// <summary>The first row's value, or default(T) when there is none.</summary>
        public static T GenericFetchFirst<T>(Sql sql, bool useExtendedTimeout)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                if (useExtendedTimeout) db.CommandTimeout = DAOSettings.CommandTimeoutExtended;
                return db.FirstOrDefault<T>(sql);
            }
        }

        /// <summary>The only row's value, or default(T) when there is none; throws when the query returns more than one row.</summary>
        public static T GenericFetchSingle<T>(Sql sql, bool useExtendedTimeout)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                if (useExtendedTimeout) db.CommandTimeout = DAOSettings.CommandTimeoutExtended;
                return db.SingleOrDefault<T>(sql);
            }
        }
    }
}
