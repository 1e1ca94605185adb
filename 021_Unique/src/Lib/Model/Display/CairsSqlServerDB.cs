using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Unique.Lib.NPoco;
using Unique.Meta.Setting;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The product's database: NPoco over SQL Server, on the override connection string when one is
    /// set, else on the default one, with the standard command timeout.
    /// </summary>
    public class CairsSqlServerDB : Database
    {
        public CairsSqlServerDB() : base(GetConnectionString(), "System.Data.SqlClient")
        {
            CommandTimeout = DAOSettings.CommandTimeout;
        }

        private static string GetConnectionString()
        {
            DAOSettings.TestPreventDBConnection();
            if (!string.IsNullOrEmpty(DAOSettings.OverrideConnectionString))
                return DAOSettings.OverrideConnectionString;
            return DAOSettings.GetDefaultConnectionString();
        }

        /// <summary>
        /// Base of the table models: reads and deletes rows of T, and saves a record by inserting it
        /// (with a new GUID when it has none) when it did not come from the database, else by
        /// updating the columns set since.
        /// Fetch, FirstOrDefault and SingleOrDefault also fill the [ForeignKey] properties of the
        /// rows; FetchSimple reads the rows alone.
        /// </summary>
        [Serializable]
        public class Record<T> : ILoadedRecord where T : new()
        {
            private readonly HashSet<string> _modifiedColumns = new HashSet<string>();
            private bool _loaded;

            /// <summary>Notes that the named column was set.</summary>
            protected void MarkColumnModified(string columnName)
            {
                _modifiedColumns.Add(columnName);
            }

            void ILoadedRecord.MarkLoaded() { MarkLoaded(); }

            private void MarkLoaded()
            {
                _loaded = true;
                _modifiedColumns.Clear();
            }

            public void Save()
            {
                using (var db = new CairsSqlServerDB())
                {
                    if (_loaded)
                    {
                        db.Update(this, _modifiedColumns);
                    }
                    else
                    {
                        // A new record without a GUID gets one here.
                        var guid = GetType().GetProperty("GUID");
                        if (guid != null && guid.PropertyType == typeof(Guid) && (Guid)guid.GetValue(this) == Guid.Empty)
                            guid.SetValue(this, Guid.NewGuid());
                        db.Insert((T)(object)this);
                    }
                }
                MarkLoaded();
            }

            /// <summary>Inserts the record as a new row (with a new GUID when it has none), even when it was read from one.</summary>
            public void Insert()
            {
                _loaded = false;
                Save();
            }

            /// <summary>Writes the record over its row by primary key: the columns set since it was read, or all of them. Returns the number of rows written.</summary>
            public int Update()
            {
                int rows;
                using (var db = new CairsSqlServerDB())
                {
                    if (_loaded)
                        rows = db.Update(this, _modifiedColumns);
                    else
                        rows = db.Update(this);
                }
                MarkLoaded();
                return rows;
            }

            /// <summary>Deletes the record's row by primary key.</summary>
            public void Delete()
            {
                using (var db = new CairsSqlServerDB())
                    db.Delete(this);
            }

            public static List<T> Fetch(string sql, params object[] args)
            {
                using (var db = new CairsSqlServerDB())
                    return Loaded(db, db.Fetch<T>(sql, args), true);
            }

            public static List<T> Fetch(Sql sql)
            {
                using (var db = new CairsSqlServerDB())
                    return Loaded(db, db.Fetch<T>(sql), true);
            }

            public static List<T> FetchSimple(string sql, params object[] args)
            {
                using (var db = new CairsSqlServerDB())
                    return Loaded(db, db.Fetch<T>(sql, args), false);
            }

            public static T FirstOrDefault(string sql, params object[] args)
            {
                using (var db = new CairsSqlServerDB())
                    return Loaded(db, new List<T> { db.FirstOrDefault<T>(sql, args) }, true)[0];
            }

            public static T FirstOrDefault(Sql sql)
            {
                using (var db = new CairsSqlServerDB())
                    return Loaded(db, new List<T> { db.FirstOrDefault<T>(sql) }, true)[0];
            }

            public static T SingleOrDefault(string sql, params object[] args)
            {
                using (var db = new CairsSqlServerDB())
                    return Loaded(db, new List<T> { db.SingleOrDefault<T>(sql, args) }, true)[0];
            }

            public static int Delete(string sql, params object[] args)
            {
                using (var db = new CairsSqlServerDB())
                    return db.Delete<T>(sql, args);
            }

            private static List<T> Loaded(CairsSqlServerDB db, List<T> rows, bool withForeignKeys)
            {
                foreach (var row in rows.Where(r => r != null))
                {
                    if (withForeignKeys) LoadForeignKeys(db, row);
                    (row as ILoadedRecord)?.MarkLoaded();
                }
                return rows;
            }

            /// <summary>
            /// Sets each [ForeignKey] property to the rows of TargetTable whose TargetColumn holds
            /// this row's SourceColumn: the list of them, or the first for a single record.
            /// </summary>
            private static void LoadForeignKeys(CairsSqlServerDB db, object row)
            {
                var props = row.GetType().GetProperties();
                foreach (var prop in props)
                {
                    foreach (ForeignKeyAttribute fk in prop.GetCustomAttributes(typeof(ForeignKeyAttribute), true))
                    {
                        var source = props.FirstOrDefault(p => ColumnName(p) == fk.SourceColumn);
                        if (source == null) continue;
                        var value = source.GetValue(row);
                        if (value == null) continue;

                        var many = prop.PropertyType != typeof(string) && typeof(IEnumerable).IsAssignableFrom(prop.PropertyType);
                        var target = many ? prop.PropertyType.GetGenericArguments()[0] : prop.PropertyType;
                        var fetch = typeof(CairsSqlServerDB).GetMethod(nameof(FetchOf), BindingFlags.NonPublic | BindingFlags.Static).MakeGenericMethod(target);
                        var list = (IList)fetch.Invoke(null, new object[] { db, $"SELECT * FROM [{fk.TargetTable}] WHERE [{fk.TargetColumn}] = @0", value });
                        prop.SetValue(row, many ? list : (list.Count > 0 ? list[0] : null));
                    }
                }
            }

            private static string ColumnName(PropertyInfo prop)
            {
                var column = prop.GetCustomAttributes(typeof(ColumnAttribute), true).OfType<ColumnAttribute>().FirstOrDefault();
                return column == null ? null : (column.Name ?? prop.Name);
            }
        }

        private static List<TTarget> FetchOf<TTarget>(CairsSqlServerDB db, string sql, object value)
        {
            var rows = db.Fetch<TTarget>(sql, value);
            foreach (var row in rows.OfType<ILoadedRecord>())
                row.MarkLoaded();
            return rows;
        }

        private interface ILoadedRecord
        {
            void MarkLoaded();
        }
    }
}
