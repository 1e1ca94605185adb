/*
 * Copies schema renames into data that stores table and column names as values. The constructor
 * picks which renames apply: all recorded renames when the old database revision is 21300 or
 * lower, otherwise only those dated on or after the Version table's Conversion_Date. UpdateFields
 * reads the metadata and builds the SQL. Each table rename appends its updates to one table batch.
 * Each column rename appends to field batches that close once about 300 calls have been counted.
 * The table batch runs before the field batches, because the field statements match rows by the
 * new table name.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.Meta.Util;
using Unique.Utilities;
using Unique.Meta;
using Unique.Meta.LibraryExtension;
using Newtonsoft.Json;
using Unique.Meta.DBSchema;
using System.Data.SqlClient;
using Unique.Meta.DBTool;
using Unique.Meta.DBTransaction;
using Unique.Lib.NPoco;

namespace Unique.CAIRS.Repairs.v213xx
{
    public class UpdateFieldValues
    {
        private MetaJSONStorage _Metadata { get; set; }
        /// <summary>
        /// Maps each renamed table's new name to its old name. It is filled while table renames are
        /// processed so that later column renames can look up the old name. Add throws if two
        /// applied renames share one new name.
        /// </summary>
        private Dictionary<string, string> _RenamedTables { get; set; }
        public Sql TableRenameUpdateQuery { get; set; }
        public Sql FieldRenameUpdateQuery { get; set; }
        /// <summary>
        /// Completed field batches. The batch being built stays in FieldRenameUpdateQuery until it
        /// is added here.
        /// </summary>
        public List<Sql> FieldRenameUpdateQueries { get; set; }

        private bool _RunWholeConversion { get; set; }
        /// <summary>
        /// Stays DateTime.MinValue when the whole conversion runs, and UpdateFields reads that as
        /// "apply every rename".
        /// </summary>
        private DateTime _RenameDateToUse { get; set; }
        private bool _RecentRecordTableExists { get; set; }
        /// <summary>
        /// Counts rename-method calls appended to the current field batch, not SQL statements. The
        /// next batch starts once the count reaches 300.
        /// </summary>
        private int _FieldRenameCount = 0;
        private int _ConversionNum = 21300;

        public UpdateFieldValues(MetaJSONStorage metadata, string oldDbVersion)
        {
            _Metadata = metadata;
            _RenamedTables = new Dictionary<string,string>();
            TableRenameUpdateQuery = Sql.Builder.Append("");
            FieldRenameUpdateQuery = Sql.Builder.Append("");
            FieldRenameUpdateQueries = new List<Sql>();

            // Version.Parse throws on a malformed string. A three-part version such as "2.13.0"
            // gives Revision -1.
            var oldVersion = System.Version.Parse(oldDbVersion);
            _RecentRecordTableExists = Unique.Meta.DBTool.SimpleStatic.TableExists("RecentRecordsByUser");

            // For example, revision 21250 gives true and 21301 gives false. The -1 revision of a
            // three-part version also counts as a whole conversion.
            _RunWholeConversion = (oldVersion.Revision <= _ConversionNum);

            // Only partial conversions read Conversion_Date, which becomes the cutoff date for
            // renames.
            if (!_RunWholeConversion)
            {
                var sql = Sql.Builder.Append("SELECT Conversion_Date FROM Version");
                _RenameDateToUse = DatabaseCalls.GenericFetchFirst<DateTime>(sql, false);
            }
        }

        public void UpdateFields()
        {
            foreach (var baseMetaData in _Metadata.PrimaryList)
            {
                // Schema metadata supplies table renames and data dictionary entries supply column
                // renames. A column rename's _RenamedTables lookup only sees table renames from
                // entries earlier in PrimaryList.
                if (baseMetaData.MetadataCategory == (byte)Unique.Meta.Def.SystemMetadataCategory.SchemaMeta)
                {
                    var metadata = SchemaDeleteRenameList.DeserializeObject(baseMetaData.JSONStandard);
                    List<KeyValuePair<string, SchemaTableViewChange>> changes = new List<KeyValuePair<string, SchemaTableViewChange>>();

                    // The cutoff compares calendar dates, so a rename made at any time on the
                    // conversion day still applies. Ordering by DateChanges replays chained
                    // renames in sequence, e.g. A to B and then B to C, so the second UPDATE finds
                    // the rows the first one set to B.
                    if (_RenameDateToUse != DateTime.MinValue)
                    {
                        changes =
                        metadata.Where(x => (x.Value.Action == SchemaChanges.Table_Rename) && x.Value.DateChanges.Date >= _RenameDateToUse.Date)
                            .OrderBy(x => x.Value.DateChanges)
                            .ToList();
                    }
                    else
                    {
                        changes = metadata.Where(x => x.Value.Action == SchemaChanges.Table_Rename)
                            .OrderBy(x => x.Value.DateChanges)
                            .ToList();
                    }

                    foreach (var renameTable in changes)
                    {
                        // Recorded before the SQL is built, so column renames in later entries can
                        // find the old name.
                        _RenamedTables.Add(renameTable.Value.NewTableName, renameTable.Value.OldTableName);
                        RenameTableFieldValues(renameTable.Value);
                    }
                }
                else if (baseMetaData.MetadataCategory == (byte)Unique.Meta.Def.SystemMetadataCategory.Datadictionary)
                {
                    // The entry's Key serves as the current table name for all of its column
                    // renames.
                    var metadata = JsonConvert.DeserializeObject<RootDefinition>(baseMetaData.JSONStandard);
                    if (metadata.Table?.ChangesList != null && metadata.Table.ChangesList.Count > 0)
                    {
                        List<SchemaTableViewChange> changes = new List<SchemaTableViewChange>();
                        if (_RenameDateToUse != DateTime.MinValue)
                        {
                            changes = metadata.Table.ChangesList.Where(x => x.DateChanges.Date >= _RenameDateToUse.Date)
                            .OrderBy(x => x.DateChanges)
                            .ToList();
                        }
                        else
                        {
                            changes = metadata.Table.ChangesList.OrderBy(x => x.DateChanges)
                            .ToList();
                        }

                        foreach (var renameCol in changes)
                        {
                            if (renameCol.Action != SchemaChanges.Column_Rename)
                            {
                                continue;
                            }
                            else
                            {
                                RenameColumnFieldValues(renameCol, metadata.Key);
                                // The check runs only after a whole column rename, so a batch
                                // closes at or above 300. With the recent-record table, each
                                // column rename adds 26 and the batch closes after 12 renames at
                                // 312. Without it, each adds 16 and the batch closes after 19
                                // renames at 304.
                                if (_FieldRenameCount >= 300)
                                {
                                    FieldRenameUpdateQueries.Add(FieldRenameUpdateQuery);
                                    FieldRenameUpdateQuery = Sql.Builder.Append("");
                                    _FieldRenameCount = 0;
                                }
                            }
                        }
                    }
                }
            }

            // Adds the last, partly filled batch. When no column rename was counted, no field
            // batch is added.
            if (_FieldRenameCount > 0)
            {
                FieldRenameUpdateQueries.Add(FieldRenameUpdateQuery);
            }
            
            // Table renames run first, so rows that held an old table name already hold the new
            // one when the field batches match on newTableName.
            DatabaseCalls.ExecuteQuery(TableRenameUpdateQuery);

            DatabaseCalls.ExecuteQueries(FieldRenameUpdateQueries);
        }

        /// <summary>
        /// Runs once per table rename and appends only to TableRenameUpdateQuery. The recent-record
        /// and prefix updates are appended once, after the table name updates for every list entry.
        /// </summary>
        private void RenameTableFieldValues(SchemaTableViewChange renameCol)
        {
            // A new RenameFieldValues is built for each call, and its lists depend only on the
            // recent-record flag.
            RenameFieldValues renameFieldValues = new RenameFieldValues(_RecentRecordTableExists);

            foreach (var t in renameFieldValues.TableNameFieldList)
            {
                RenameTableNameFieldValues(t, renameCol);
            }

            foreach (var t in renameFieldValues.CairsNetList)
            {
                RenameTableNameFieldValues(t, renameCol);
            }

            if (_RecentRecordTableExists)
            {
                RenameRecentRecordTitleFieldValues(renameCol);
            }
            // Relies on the UserDisplayCustomization Table_Name update appended earlier from
            // CairsNetList, because its WHERE matches the new table name.
            RenameFieldNameFieldValuesForTableRename(renameCol);
        }
        private void RenameColumnFieldValues(SchemaTableViewChange renameCol, string newTableName)
        {
            RenameFieldValues renameFieldValues = new RenameFieldValues(_RecentRecordTableExists);

            foreach (var t in renameFieldValues.FieldNameFieldList)
            {
                string oldTableName;
                // Falls back to the current name when the table was not renamed within the applied
                // set.
                if (!_RenamedTables.TryGetValue(newTableName, out oldTableName))
                {
                    oldTableName = newTableName;
                }

                RenameFieldNameFieldValues(t, renameCol, newTableName, oldTableName);
                // This call uses none of t's columns, so the same UserDisplayCustomization updates
                // are appended once per list entry, and each call adds 1 to the count.
                RenameFieldNameFieldValuesForFieldRename(t, renameCol, newTableName, oldTableName);

                if (_RecentRecordTableExists)
                {
                    // Likewise appended once per list entry when the recent-record table exists,
                    // adding 1 each time.
                    RenameDataChangeDetailFieldValues(renameCol, newTableName);
                }
            }

            foreach (var t in renameFieldValues.CairsNetList)
            {
                string oldTableName;
                if (!_RenamedTables.TryGetValue(newTableName, out oldTableName))
                {
                    oldTableName = newTableName;
                }

                RenameFieldNameFieldValues(t, renameCol, newTableName, oldTableName);
                RenameFieldNameFieldValuesForFieldRename(t, renameCol, newTableName, oldTableName);

                if (_RecentRecordTableExists)
                {
                    RenameDataChangeDetailFieldValues(renameCol, newTableName);
                }
            }
        }

        public void RenameTableNameFieldValues(RenameInfo table, SchemaTableViewChange renameCol)
        {
            TableRenameUpdateQuery.Append($" UPDATE {table.TableName} SET {table.TableNameField} = @0 WHERE {table.TableNameField} = @1 ",
               renameCol.NewTableName, renameCol.OldTableName);
        }

        /// <summary>
        /// The WHERE matches the new name because the SchemaKey update for RecentRecordsByUser is
        /// appended earlier in the same batch. REPLACE swaps every occurrence of the old name
        /// inside Title.
        /// </summary>
        public void RenameRecentRecordTitleFieldValues(SchemaTableViewChange renameCol)
        {
            TableRenameUpdateQuery.Append("UPDATE RecentRecordsByUser " +
                " SET Title = REPLACE(Title, @0,@1) " +
                " WHERE SchemaKey = @1 ", renameCol.OldTableName, renameCol.NewTableName);
        }

        /// <summary>
        /// Rewrites the table prefix of composite field names, e.g. 'Client___Phone' becomes
        /// 'Person___Phone' for rows whose Table_Name is already 'Person'. The triple-underscore
        /// suffix leaves a plain field such as 'ClientId' unchanged.
        /// </summary>
        public void RenameFieldNameFieldValuesForTableRename(SchemaTableViewChange renameCol)
        {
            TableRenameUpdateQuery.Append(" UPDATE UserDisplayCustomization SET Field_Name = REPLACE(Field_Name, @0, @1) WHERE Table_Name = @2 ",
                renameCol.OldTableName +"___" , renameCol.NewTableName + "___", renameCol.NewTableName);
        }

        public void RenameFieldNameFieldValues(RenameInfo table, SchemaTableViewChange renameCol, string newTableName, string oldTableName)
        {
            // Entries without a table-name or field-name column return here and are not counted.
            // The SystemDataChangeDetail entry passes through this way, and
            // RenameDataChangeDetailFieldValues handles its rows.
            if (String.IsNullOrEmpty(table.TableNameField) || String.IsNullOrEmpty(table.FieldNameField)) return;

            // The T-SQL IF governs only the following UPDATE, so the rename is skipped when the
            // table already has a row with the new field name. Parameters are @0 new field, @1
            // table, @2 old field.
            FieldRenameUpdateQuery.Append(
               $" IF NOT EXISTS (SELECT {table.FieldNameField} FROM {table.TableName} WHERE {table.TableNameField} = @1 AND {table.FieldNameField} = @0) " +
               $"UPDATE {table.TableName} SET {table.FieldNameField} = @0 WHERE {table.TableNameField} = @1 AND {table.FieldNameField} = @2 ",
               renameCol.NewFieldName, newTableName, renameCol.OldFieldName);

            // Only FieldCustomization sets CustomNameField. Its custom name is renamed only where
            // it still equals the old field name, and without the existence check above.
            if (!String.IsNullOrEmpty(table.CustomNameField))
            {
                FieldRenameUpdateQuery.Append($" UPDATE {table.TableName} SET {table.CustomNameField} = @0 WHERE {table.TableNameField} = @1 AND {table.CustomNameField} = @2 ",
                   renameCol.NewFieldName, newTableName, renameCol.OldFieldName
                   );
            }

            _FieldRenameCount += 1;
        }

        public void RenameFieldNameFieldValuesForFieldRename(RenameInfo table, SchemaTableViewChange renameCol, string newTableName, string oldTableName)
        {
            FieldRenameUpdateQuery
                .Append(" UPDATE UserDisplayCustomization " +
                " SET Field_Name = REPLACE(Field_Name, @0, @1) " +
                " WHERE Table_Name = @2 " +
                " AND Field_Name = @0 ", renameCol.OldFieldName, renameCol.NewFieldName, newTableName);

            FieldRenameUpdateQuery.Append(" UPDATE UserDisplayCustomization " +
                " SET Field_Name = REPLACE(Field_Name, @0, @1) " +
                " WHERE Table_Name = @2 " +
                " AND Field_Name = @0 ", newTableName + "___" + renameCol.OldFieldName,
                newTableName + "___" + renameCol.NewFieldName,
                newTableName);

            FieldRenameUpdateQuery.Append(" UPDATE UserDisplayCustomization " +
                " SET Field_Name = REPLACE(Field_Name, @0, @1) " +
                " WHERE Table_Name = @2 " +
                " AND Field_Name = @0 ", newTableName + "___" + renameCol.OldFieldName + "__Translated",
                newTableName + "___" + renameCol.NewFieldName + "__Translated",
                newTableName);

            _FieldRenameCount += 1;
        }

        /// <summary>
        /// Joins detail rows through their change and record reference so that only the history of
        /// this table is touched. SchemaKey already holds the new table name once the table batch
        /// has run.
        /// </summary>
        public void RenameDataChangeDetailFieldValues(SchemaTableViewChange renameCol, string newTableName)
        {
            FieldRenameUpdateQuery.Append("UPDATE dcd SET Field_Name = @0 " +
                "FROM SystemDataChangeDetail dcd JOIN SystemDataChange dc ON dcd.SystemDataChangeGUID = dc.GUID " +
                "JOIN SystemRecordReference srr ON dc.SystemRecordReferenceGUID = srr.GUID " +
                "WHERE srr.SchemaKey = @1 " +
                "   AND dcd.Field_Name = @2 "
               , renameCol.NewFieldName, newTableName, renameCol.OldFieldName);

            _FieldRenameCount += 1;
        }
    }

    /// <summary>
    /// Names one table and its columns that store a table name, a field name and, optionally, a
    /// custom field name. RenameFieldNameFieldValues skips entries lacking TableNameField or
    /// FieldNameField, and the custom-name update runs only when CustomNameField is set.
    /// </summary>
    public class RenameInfo
    {
        public string TableName { get; set; }
        public string TableNameField { get; set; }
        public string FieldNameField { get; set; }
	    public string CustomNameField { get; set; }
    }

    /// <summary>
    /// Builds fixed lists of name-holding columns: TableNameFieldList for table renames only,
    /// FieldNameFieldList for column renames only, and CairsNetList for both kinds.
    /// </summary>
    public class RenameFieldValues
    {
        public List<RenameInfo> TableNameFieldList { get; set; }
	    public List<RenameInfo> FieldNameFieldList { get; set; }
	    public List<RenameInfo> CairsNetList { get; set; }
        /// <summary>
        /// Set before the Create methods run, which read it to include or omit the
        /// RecentRecordsByUser and SystemDataChangeDetail entries.
        /// </summary>
        public bool _RecentRecordTableExists { get; set; }

	    public RenameFieldValues(bool recentRecordTableExists)
	    {
            TableNameFieldList = new List<RenameInfo>();
	        FieldNameFieldList = new List<RenameInfo>();
	        CairsNetList = new List<RenameInfo>();

            _RecentRecordTableExists = recentRecordTableExists;
            CreateTableNameTableList();
            CreateFieldNameTableList();
            CreateCairsNetList();
	    }

        public void CreateTableNameTableList()
        {
            if (_RecentRecordTableExists)
            {
                TableNameFieldList.Add(new RenameInfo()
                {
                    TableName = "RecentRecordsByUser",
                    TableNameField = "SchemaKey"
                });
            }

            TableNameFieldList.Add(new RenameInfo()
            {
                TableName = "SystemRecordReference",
                TableNameField = "SchemaKey"
            });
        }

        public void CreateFieldNameTableList()
		{
            // The SystemDataChangeDetail entry has no TableNameField, so
            // RenameFieldNameFieldValues skips it. It still triggers the per-entry updates in
            // RenameColumnFieldValues.
            if (_RecentRecordTableExists)
            {
                FieldNameFieldList.Add(new RenameInfo()
                {
                    TableName = "SystemDataChangeDetail",
                    FieldNameField = "Field_Name"
                });
            }
				
			// UserDisplayCustomization appears here and again in CairsNetList, so a column rename
			// appends its field-name update for both entries.
			FieldNameFieldList.Add(new RenameInfo()
            {
                TableName = "UserDisplayCustomization",
                TableNameField = "Table_Name",
                FieldNameField = "Field_Name"
            });
		}

		public void CreateCairsNetList()
		{
			CairsNetList.Add(new RenameInfo() {
	            TableName = "DisplayCustomization", 
				TableNameField = "Table_Name", 
				FieldNameField = "Field_Name"
                });

			CairsNetList.Add(new RenameInfo() {
	            TableName = "UserDisplayCustomization", 
				TableNameField = "Table_Name", 
				FieldNameField = "Field_Name"
                });

            CairsNetList.Add(new RenameInfo()
            {
                TableName = "ProfileDisplayField",
                TableNameField = "Table_Name",
                FieldNameField = "Field_Name"
            });

            CairsNetList.Add(new RenameInfo()
            {
                TableName = "SwitchScriptParameter",
                TableNameField = "RelatedCAIRSTable",
                FieldNameField = "RelatedCAIRSField"
            });

            CairsNetList.Add(new RenameInfo()
            {
                TableName = "FieldCustomization",
                TableNameField = "Table_Name",
                FieldNameField = "Original_Field_Name",
                CustomNameField = "Custom_Field_Name"
            });

            CairsNetList.Add(new RenameInfo()
            {
                TableName = "SwitchSyncFieldAssociation",
                TableNameField = "InternalTableName",
                FieldNameField = "InternalColumnName"
            });

            CairsNetList.Add(new RenameInfo()
            {
                TableName = "CustomReportTemplateCell",
                TableNameField = "Related_Table_Data",
                FieldNameField = "Related_Field_Data"
            });
        }
    }
}
