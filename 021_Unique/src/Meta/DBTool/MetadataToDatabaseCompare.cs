/*
 * Works out the T-SQL that brings a database in line with the schema metadata of a
 * MetaJSONStorage. DoComparison loads an ExistingDatabase snapshot and deserializes every schema
 * object. It then replays the dated rename and delete list and the renames implied by former table
 * names, compares each table, and only then each view. Each queued rename or drop also changes the
 * snapshot, so later steps see the database as the queued commands will leave it. Commands collect
 * in one DatabaseProperties returned by GetDbChanges, and failed checks become precheck messages
 * that skip the table or view rather than throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Unique.Utilities.Progress;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// Compares the schema metadata (the table and view definitions of a storage and its rename
    /// and delete list) with what a database holds, and gathers the T-SQL that brings the
    /// database in line: renames first, then new tables, new and changed columns, keys, indexes,
    /// the tables to drop, and the views to rebuild. Tables and columns the metadata does not name
    /// are left alone unless the delete list names them.
    /// </summary>
    public class MetadataToDatabaseCompare
    {
        private readonly MetaJSONStorage _storage;
        private readonly bool _secondaryDb;
        private readonly ProgressUpdate _progress;
        /// <summary>
        /// Every queued command goes into this one object, and GetDbChanges hands out this same
        /// instance.
        /// </summary>
        private readonly DatabaseProperties _changes = new DatabaseProperties();
        /// <summary>
        /// Each failed check appends a line; a non-empty builder is what PrecheckErrorsFound
        /// reports.
        /// </summary>
        private readonly StringBuilder _precheckErrors = new StringBuilder();
        /// <summary>
        /// Tables the delete list removes whose names no schema object uses any more; read through
        /// GetDeletedTables.
        /// </summary>
        private readonly List<string> _deletedTables = new List<string>();
        private DbUtil _db;
        private ExistingDatabase _existing;
        /// <summary>
        /// Set when a table is created or renamed, or a column is added, altered, renamed or
        /// dropped; key, foreign key and index commands leave it alone. All tables are compared
        /// before any view, so by then it is final, and once true every existing view is rebuilt.
        /// </summary>
        private bool _tablesChanged;

        public MetadataToDatabaseCompare(MetaJSONStorage storage, bool secondaryDb, ProgressUpdate progress)
        {
            _storage = storage;
            _secondaryDb = secondaryDb;
            _progress = progress;
        }

        /// <summary>For reading a database's tables and views alone (BuildDbObjectFromExistingDb).</summary>
        public MetadataToDatabaseCompare(ProgressUpdate progress)
        {
            _progress = progress;
        }

        /// <summary>The tables and views that the catalog rows describe, each with its columns.</summary>
        public ExistingDbObjects BuildDbObjectFromExistingDb(HashSet<ExistingTablesColumnsViews> existing, string progressMessage)
        {
            // A start call with the row count, then one step per row.
            _progress?.Invoke(0, progressMessage, existing.Count, null);
            var objects = new ExistingDbObjects();
            var tables = new Dictionary<string, DbTable>(StringComparer.OrdinalIgnoreCase);
            // The rows come in a HashSet with no set order; the dictionaries keep one DbTable or
            // DbView per name, and Tables lists tables in the order their first row is met.
            foreach (ExistingTablesColumnsViews row in existing)
            {
                if (row.IsView)
                {
                    DbView view;
                    if (!objects.Views.TryGetValue(row.TableName, out view))
                    {
                        // The view text is taken from the first row met for that view.
                        view = new DbView { ViewName = row.TableName, ViewQuery = row.ViewDefinition };
                        objects.Views[row.TableName] = view;
                    }
                    // For example view V with column Id adds "V.Id".
                    view.FullyQualifiedNames.Add(row.TableName + "." + row.ColumnName);
                }
                else
                {
                    DbTable table;
                    if (!tables.TryGetValue(row.TableName, out table))
                    {
                        table = new DbTable { TableName = row.TableName };
                        tables[row.TableName] = table;
                        objects.Tables.Add(table);
                    }
                    table.TableColumns.Add(new TableColumn { Name = row.ColumnName, DataType = row.DataType, MaxLength = row.MaxLength, IsNullable = row.IsNullable });
                }
                _progress?.Invoke(1, "", 0, null);
            }
            return objects;
        }

        /// <summary>Old table name to new, for every table rename the comparison found.</summary>
        public Dictionary<string, string> AllTableRenames { get; } = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Replaced in DoComparison by a copy of the table names taken before any rename is
        /// applied, so it keeps the names as they were at load time.
        /// </summary>
        public HashSet<string> AllExistingTableNames { get; private set; } = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        public bool PrecheckErrorsFound
        {
            get { return _precheckErrors.Length > 0; }
        }

        public string PrecheckErrorMessages
        {
            get { return _precheckErrors.ToString(); }
        }

        public List<string> GetDeletedTables()
        {
            return _deletedTables;
        }

        /// <summary>
        /// The commands found; their lists are empty when the database already matches. The
        /// Updater adds the table deletes to it before it looks at it, so it is never null.
        /// </summary>
        public DatabaseProperties GetDbChanges()
        {
            return _changes;
        }

        public void DoComparison(DbUtil db)
        {
            _db = db;
            // Called without a null check, so this path needs a progress callback.
            _progress(1, "Reading the schema of database " + db.DatabaseName, 0, null);
            _existing = ExistingDatabase.Load(db.ConnString);
            AllExistingTableNames = new HashSet<string>(_existing.Tables.Keys, StringComparer.OrdinalIgnoreCase);

            List<RootDefinition> schemas = new List<RootDefinition>();
            // Only schema-object items are compared; the category is stored as a byte.
            foreach (DTOBasic item in _storage.PrimaryList.Where(i => i.MetadataCategory == (byte)SystemMetadataCategory.SchemaObject))
            {
                schemas.Add(RootDefinition.DeserializeJSON(item, true));
            }
            HashSet<string> schemaKeys = new HashSet<string>(schemas.Select(s => s.Key), StringComparer.OrdinalIgnoreCase);

            // Renames are applied before comparing, so a renamed table is matched under its new
            // key and altered in place instead of being created as new.
            ApplyRenameDeleteList(schemas, schemaKeys);

            // Tables come first, so _tablesChanged is settled before any view is checked.
            List<RootDefinition> tables = schemas.Where(s => s.Table != null).ToList();
            _progress(0, "Comparing tables", tables.Count, null);
            foreach (RootDefinition table in tables)
            {
                CompareTable(table);
                _progress(1, "", 0, null);
            }

            // An item with both a Table and a View is handled only as a table.
            List<RootDefinition> views = schemas.Where(s => s.Table == null && s.View != null).ToList();
            _progress(0, "Comparing views", views.Count, null);
            foreach (RootDefinition view in views)
            {
                CompareView(view);
                _progress(1, "", 0, null);
            }
        }

        /// <summary>A schema field that is a column of its table (a calculated field is not).</summary>
        internal static bool IsPhysical(FieldDefinition field)
        {
            return string.IsNullOrEmpty(field.CalculatedFieldFormula);
        }

        private Guid? ImportGuid(string key)
        {
            Guid guid;
            // Null when there is no linker dictionary, no key, or no entry for it.
            if (_db.FileImportGuidLinkerDictionary != null && key != null && _db.FileImportGuidLinkerDictionary.TryGetValue(key, out guid)) return guid;
            return null;
        }

        private void ApplyRenameDeleteList(List<RootDefinition> schemas, HashSet<string> schemaKeys)
        {
            DTOBasic listItem = _storage.PrimaryList.FirstOrDefault(i => i.MetadataCategory == (byte)SystemMetadataCategory.SchemaDeleteRenameList);
            // With no list item or empty JSON the replay is skipped, but the former-names pass
            // below still runs.
            if (listItem != null && !string.IsNullOrEmpty(listItem.JSONStandard))
            {
                // Entries are replayed oldest first by DateChanges, so a table renamed A to B and
                // later B to C is renamed in that order.
                foreach (SchemaTableViewChange change in SchemaDeleteRenameList.DeserializeObject(listItem.JSONStandard).Values.OrderBy(c => c.DateChanges))
                {
                    switch (change.Action)
                    {
                        case SchemaChanges.RenameTable:
                            RenameTable(change.OldTableName, change.NewTableName);
                            break;
                        case SchemaChanges.RenameField:
                            // The field's table is taken by its new name when the entry has one;
                            // TableNow then maps a name renamed earlier in this run to its current
                            // name.
                            RenameColumn(TableNow(string.IsNullOrEmpty(change.NewTableName) ? change.OldTableName : change.NewTableName),
                                change.OldFieldName, change.NewFieldName);
                            break;
                        case SchemaChanges.DeleteField:
                            // DeleteField and a DeleteMe that names a field both go through
                            // DropColumn, which keeps the column if the schema still defines the
                            // field.
                            DropColumn(schemas, TableNow(change.OldTableName), change.OldFieldName);
                            break;
                        case SchemaChanges.DeleteMe:
                            if (string.IsNullOrEmpty(change.OldFieldName))
                            {
                                // A table is marked for deletion only when no current schema
                                // object uses its name, so a table deleted and later defined again
                                // under the same key is kept.
                                if (!schemaKeys.Contains(change.OldTableName)) _deletedTables.Add(change.OldTableName);
                            }
                            else
                            {
                                DropColumn(schemas, TableNow(change.OldTableName), change.OldFieldName);
                            }
                            break;
                    }
                }
            }

            // A table the database still holds under one of its former names is renamed.
            foreach (RootDefinition schema in schemas.Where(s => s.Table != null && s.OldNames != null))
            {
                // A table already present under its current key is not renamed, even if one of its
                // old names also exists.
                if (_existing.Tables.ContainsKey(schema.Key)) continue;
                // The first former name found in the snapshot is the one renamed.
                string oldName = schema.OldNames.FirstOrDefault(n => _existing.Tables.ContainsKey(n));
                if (oldName != null) RenameTable(oldName, schema.Key);
            }
        }

        private string TableNow(string tableName)
        {
            string renamed;
            // Follows one recorded step: with renames A to B and B to C, A maps to B.
            return tableName != null && AllTableRenames.TryGetValue(tableName, out renamed) ? renamed : tableName;
        }

        private void RenameTable(string oldName, string newName)
        {
            if (string.IsNullOrEmpty(oldName) || string.IsNullOrEmpty(newName)) return;
            // Nothing is queued when the old table is absent (for instance already renamed) or the
            // new name is taken, so replaying the same list again adds no rename.
            if (!_existing.Tables.ContainsKey(oldName) || _existing.Tables.ContainsKey(newName)) return;

            // sp_rename takes names as string values, so they go through Literal rather than the
            // Quote used for identifiers elsewhere.
            SyntaxBuilder rename = new SyntaxBuilder(QueryType.Beginning, "EXEC sp_rename " + SyntaxText.Literal(oldName) + ", " + SyntaxText.Literal(newName))
            {
                ObjectName = newName,
                CommandSetRequiresRecomparison = true,
                RelatedImportRecordGuid = ImportGuid(newName)
            };
            // The rename is recorded on the command for the metadata main records.
            rename.RenameListForMetadataMainRecords.Add(new RenameDbSchema { OldTableName = oldName, NewTableName = newName });
            _changes.BeginningQueries.Add(rename);
            // The snapshot is renamed at once so later steps find the table and its columns under
            // the new name.
            _existing.RenameTable(oldName, newName);
            AllTableRenames[oldName] = newName;
            _tablesChanged = true;
        }

        private void RenameColumn(string table, string oldName, string newName)
        {
            if (string.IsNullOrEmpty(table) || string.IsNullOrEmpty(oldName) || string.IsNullOrEmpty(newName)) return;
            if (!_existing.HasColumn(table, oldName) || _existing.HasColumn(table, newName)) return;

            // For example table T with column A renamed to B passes T.A and B, with COLUMN as the
            // object type.
            SyntaxBuilder rename = new SyntaxBuilder(QueryType.Beginning,
                "EXEC sp_rename " + SyntaxText.Literal(table + "." + oldName) + ", " + SyntaxText.Literal(newName) + ", 'COLUMN'")
            {
                ObjectName = table,
                CommandSetRequiresRecomparison = true,
                RelatedImportRecordGuid = ImportGuid(table)
            };
            rename.RenameListForMetadataMainRecords.Add(new RenameDbSchema { OldTableName = table, NewTableName = table, OldColumnName = oldName, NewColumnName = newName });
            _changes.BeginningQueries.Add(rename);
            // Renamed in the snapshot so the column is compared under its new name and not added
            // again.
            _existing.RenameColumn(table, oldName, newName);
            _tablesChanged = true;
        }

        /// <summary>A deleted column is dropped unless the table's schema still has the field.</summary>
        private void DropColumn(List<RootDefinition> schemas, string table, string column)
        {
            // Also stops for a column the snapshot no longer holds, such as one renamed away or
            // dropped by an earlier entry.
            if (string.IsNullOrEmpty(table) || string.IsNullOrEmpty(column) || !_existing.HasColumn(table, column)) return;
            RootDefinition schema = schemas.FirstOrDefault(s => string.Equals(s.Key, table, StringComparison.OrdinalIgnoreCase));
            // A field still in the table's current schema outweighs the delete entry.
            if (schema != null && schema.FieldList.Any(f => string.Equals(f.Name, column, StringComparison.OrdinalIgnoreCase))) return;

            // Marked risky because dropping a column discards its data.
            _changes.AlterTables.Add(new SyntaxBuilder(QueryType.AlterTable, "ALTER TABLE " + SyntaxText.Quote(table) + " DROP COLUMN " + SyntaxText.Quote(column))
            {
                ObjectName = table,
                IsRiskyQuery = true,
                RelatedImportRecordGuid = ImportGuid(table)
            });
            // Removed from the snapshot so a later drop of the same column finds nothing and
            // queues no second command.
            _existing.Tables[table].Remove(column);
            _tablesChanged = true;
        }

        private bool Precheck(RootDefinition schema)
        {
            bool ok = true;
            // Calculated fields do not count, so a table with only calculated fields fails.
            if (!schema.FieldList.Any(IsPhysical))
            {
                _precheckErrors.AppendLine("Table " + schema.Key + " has no fields.");
                ok = false;
            }
            foreach (FieldDefinition field in schema.FieldList.Where(IsPhysical))
            {
                // A field whose type SqlType cannot map fails here; ColumnDiffers and LosesData
                // run only after this check passes and rely on a non-null SqlType.
                if (SyntaxText.SqlType(field) == null)
                {
                    _precheckErrors.AppendLine("Table " + schema.Key + ", field " + field.Name + ": the data type " + field.DataType + " has no SQL Server column type.");
                    ok = false;
                }
            }
            return ok;
        }

        private void CompareTable(RootDefinition schema)
        {
            // A table that fails gets no commands at all and does not set _tablesChanged.
            if (!Precheck(schema)) return;
            Guid? importGuid = ImportGuid(schema.Key);

            // A missing table is built whole by NewTableBuild, its keys and foreign keys included
            // in that build, while its indexes go to CreateIndexes.
            if (!_existing.Tables.ContainsKey(schema.Key))
            {
                _changes.NewTables.Add(new NewTableBuild(schema).BuildTable(importGuid));
                foreach (IndexDefinition index in schema.Table.IndexList)
                {
                    _changes.CreateIndexes.Add(NewTableBuild.BuildIndex(schema.Key, index, importGuid));
                }
                _tablesChanged = true;
                return;
            }

            Dictionary<string, TableColumn> columns = _existing.Tables[schema.Key];
            string table = SyntaxText.Quote(schema.Key);
            // SQL Server keeps a primary key's columns NOT NULL, whatever the field says.
            var keyFields = new HashSet<string>(schema.Table.UniqueKeyList.Where(k => k.IsPrimaryKey == true)
                .SelectMany(k => k.FieldList).Select(f => f.FieldName), StringComparer.OrdinalIgnoreCase);
            foreach (FieldDefinition field in schema.FieldList.Where(IsPhysical))
            {
                TableColumn column;
                // The lookup ignores case, so a field differing from its column only in case is
                // not added again.
                if (!columns.TryGetValue(field.Name, out column))
                {
                    // An added column is never marked risky.
                    _changes.AlterTables.Add(new SyntaxBuilder(QueryType.AlterTable, "ALTER TABLE " + table + " ADD " + SyntaxText.ColumnDefinition(field, true))
                    {
                        ObjectName = schema.Key,
                        RelatedImportRecordGuid = importGuid
                    });
                    _tablesChanged = true;
                }
                else if (ColumnDiffers(field, column, keyFields.Contains(field.Name)))
                {
                    // Marked risky only when LosesData finds the change can lose or refuse rows.
                    _changes.AlterTables.Add(new SyntaxBuilder(QueryType.AlterTable, "ALTER TABLE " + table + " ALTER COLUMN " + SyntaxText.ColumnDefinition(field, false))
                    {
                        ObjectName = schema.Key,
                        IsRiskyQuery = LosesData(field, column),
                        RelatedImportRecordGuid = importGuid
                    });
                    _tablesChanged = true;
                }
            }

            // A table has one primary key, whatever name the database gave it.
            foreach (UniqueKeyDefinition key in schema.Table.UniqueKeyList.Where(k => !_existing.ConstraintAndIndexNames.Contains(k.IndexName) &&
                                                                                       !(k.IsPrimaryKey == true && _existing.TablesWithPrimaryKey.Contains(schema.Key))))
            {
                // Skips a key whose IndexName already exists as any constraint or index, and any
                // primary key on a table that already has one.
                _changes.AlterTables.Add(new SyntaxBuilder(QueryType.AlterTable, "ALTER TABLE " + table + " ADD " + SyntaxText.KeyConstraint(key))
                {
                    ObjectName = schema.Key,
                    RelatedImportRecordGuid = importGuid
                });
            }
            foreach (ForeignKeyDefinition fk in schema.Table.ForeignKeyList)
            {
                // The name is derived from the definition and checked against every constraint and
                // index name in the database, not only this table's.
                string name = SyntaxText.ForeignKeyName(fk);
                if (_existing.ConstraintAndIndexNames.Contains(name)) continue;
                // Queued in AlterTables as a ForeignKey query, apart from the foreign keys of new
                // tables, which come with the table build.
                _changes.AlterTables.Add(new SyntaxBuilder(QueryType.ForeignKey, SyntaxText.ForeignKey(fk, name))
                {
                    ObjectName = schema.Key,
                    RelatedImportRecordGuid = importGuid
                });
            }
            // Index names are likewise checked across the whole database.
            foreach (IndexDefinition index in schema.Table.IndexList.Where(i => !_existing.ConstraintAndIndexNames.Contains(i.IndexName)))
            {
                _changes.CreateIndexes.Add(NewTableBuild.BuildIndex(schema.Key, index, importGuid));
            }
        }

        /// <summary>Type (by name, rowversion being timestamp), string or binary length, or nullability (but of a primary key column) differ.</summary>
        private static bool ColumnDiffers(FieldDefinition field, TableColumn column, bool inPrimaryKey)
        {
            string sqlType = SyntaxText.SqlType(field);
            if (sqlType == "rowversion") return false;
            // Only the part before the parenthesis is compared with the catalog type, e.g.
            // nvarchar(50) compares as nvarchar.
            string baseType = sqlType.Split('(')[0];
            if (!string.Equals(baseType, column.DataType, StringComparison.OrdinalIgnoreCase)) return true;
            if (sqlType.Contains("("))
            {
                // Length is compared only for types written with a parenthesis: (max) must match
                // -1, any other must equal field.MaxLength.
                int wanted = sqlType.Contains("(max)") ? -1 : field.MaxLength;
                if (wanted != column.MaxLength) return true;
            }
            // Required is the opposite of nullable, so equal values mean a mismatch: Required true
            // against IsNullable true differs.
            return !inPrimaryKey && field.Required == column.IsNullable;
        }

        /// <summary>Another type, a shorter length, or a column made required can lose or refuse rows.</summary>
        private static bool LosesData(FieldDefinition field, TableColumn column)
        {
            string sqlType = SyntaxText.SqlType(field);
            // Any change of base type is treated as risky.
            if (!string.Equals(sqlType.Split('(')[0], column.DataType, StringComparison.OrdinalIgnoreCase)) return true;
            if (field.Required && column.IsNullable) return true;
            // From (max) to a bounded length is risky, and to (max) never is; otherwise only
            // shrinking is, e.g. 100 to 50 is risky but 50 to 100 is not.
            return column.MaxLength == -1 ? !sqlType.Contains("(max)") : !sqlType.Contains("(max)") && field.MaxLength < column.MaxLength;
        }

        /// <summary>
        /// A view is rebuilt when the database lacks it, holds another text for it, or when any
        /// table changed (its columns may have moved under it).
        /// </summary>
        private void CompareView(RootDefinition schema)
        {
            string query = schema.View.QueryDefinition;
            // A view with an empty query is reported and left as it is, neither dropped nor
            // created.
            if (string.IsNullOrWhiteSpace(query))
            {
                _precheckErrors.AppendLine("View " + schema.Key + " has no query.");
                return;
            }

            string existingText;
            bool exists = _existing.Views.TryGetValue(schema.Key, out existingText);
            // The check is containment after Normalize, so a stored "CREATE VIEW v AS select  *
            // from t" contains the query "select * from t" as both become upper case with single
            // spaces.
            if (exists && !_tablesChanged && Normalize(existingText).Contains(Normalize(query))) return;

            Guid? importGuid = ImportGuid(schema.Key);
            if (exists)
            {
                // The drop goes to DeleteViews, a step that comes before NewViews in the order of
                // DatabaseProperties.
                _changes.DeleteViews.Add(new SyntaxBuilder(QueryType.DeleteView, "DROP VIEW " + SyntaxText.Quote(schema.Key))
                {
                    ObjectName = schema.Key,
                    RelatedImportRecordGuid = importGuid
                });
            }
            // A query that already begins with CREATE VIEW is used unchanged, its own view name
            // included; otherwise a header naming the schema key is put in front.
            string create = Regex.IsMatch(query, @"^\s*CREATE\s+VIEW\b", RegexOptions.IgnoreCase)
                ? query
                : "CREATE VIEW " + SyntaxText.Quote(schema.Key) + " AS" + Environment.NewLine + query;
            _changes.NewViews.Add(new SyntaxBuilder(QueryType.CreateView, create)
            {
                ObjectName = schema.Key,
                RelatedImportRecordGuid = importGuid
            });
        }

        private static string Normalize(string sql)
        {
            // Null becomes empty and every run of whitespace becomes one space before trimming and
            // upper-casing.
            return Regex.Replace(sql ?? string.Empty, @"\s+", " ").Trim().ToUpperInvariant();
        }
    }
}
