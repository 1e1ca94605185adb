/*
 * Reconciles stored metadata records with the structure the database has now. SyncCurrent builds a
 * Sync object, which first takes a snapshot of every existing table and view into two
 * dictionaries. It then walks the schema records and the report records, wrapping each one in an
 * item class that compares it against that snapshot. SyncItemBase deserializes a record's standard
 * JSON when the item is built, runs the subclass comparison, and writes the record back only when
 * one of its setters marked it as changed. For view records, the stored query is replaced when it
 * differs from the live view definition; report fields are looked up by name after any table
 * rename.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.Progress;

namespace Unique.CAIRS.MetaSync
{
    public class Sync
    {
        /// <summary>
        /// Maps an old schema key to its new table or view name; GetTableOrViewName looks up report
        /// fields whose source key appears here under the mapped name, and calls ContainsKey on it
        /// without a null check.
        /// </summary>
        public Dictionary<string,string> RenamedTables;
        /// <summary>
        /// Keyed by TableName and filled by BuildLatestExistingDbObjects; both DoSchema and
        /// DoReports read it.
        /// </summary>
        private Dictionary<string, DbTable> ExistingTables;
        private Dictionary<string, DbView> ExistingViews;
        public event ProgressUpdate ProgressUpdate;
        public event ProgressComplete ProgressComplete;
        /// <summary>
        /// Forwards to the subscriber if there is one; with no handler attached it returns quietly,
        /// so the callbacks passed to SyncCurrent may be null.
        /// </summary>
        private void ProgUpdate(int value = 1, string description = "", int maxValue = 0)
        {
            if (ProgressUpdate == null) return;
            ProgressUpdate(value, description, maxValue);
        }

        public static void SyncCurrent(Dictionary<string,string> allRenamedTables, ProgressUpdate progUpdate = null, ProgressComplete progComplete = null)
        {
            Sync syncOBJ = new Sync()
            {
                ProgressUpdate = progUpdate,
                ProgressComplete = progComplete,
                RenamedTables = allRenamedTables
            };

            syncOBJ.DoSync();
        }

        private void DoSync()
        {
            ProgUpdate(1, "Sync existing metadata");
            // Must run first: DoSchema and DoReports dereference ExistingTables and ExistingViews,
            // which stay null until this call fills them.
            BuildLatestExistingDbObjects();
            // Schema records are processed before report records; the two passes share only the
            // snapshot, and each item saves its own record.
            DoSchema();
            DoReports();

        }

        private void BuildLatestExistingDbObjects()
        {

            HashSet<ExistingTablesColumnsViews> existingTempls = SimpleStatic.GetColumnsInTables_ViewsInDatabase(null);

            MetadataToDatabaseCompare metaCompare = new MetadataToDatabaseCompare(ProgressUpdate);
            // The string is the progress description shown while the database is scanned.
            var existingObjects = metaCompare.BuildDbObjectFromExistingDb(existingTempls, "Gathering full database before sync");

            ExistingViews = existingObjects.Views;
            // ToDictionary throws ArgumentException if two tables come back with the same
            // TableName, which aborts the whole sync.
            ExistingTables = existingObjects.Tables.ToDictionary(x => x.TableName,
                x => x);

        }

        private void DoReports()
        {

            List<Unique.DTO.Table.SystemMetadataMain.DTOBasic> mmRecords = MetaDB.LoadByCategory(SystemMetadataCategory.Report);
            
            for (int i = 0; i < mmRecords.Count(); i++)
            {
                SyncReportItem item = new SyncReportItem(mmRecords[i], ExistingTables, ExistingViews, RenamedTables);
                item.Sync();

            }

        }

        private void DoSchema()
        {
            List<DTOBasic> mmRecords = MetaDB.LoadByCategory(SystemMetadataCategory.Schema);

            for (int i = 0; i < mmRecords.Count(); i++)
            {
                DTOBasic currRecord = mmRecords[i];

                SyncSchemaItem item;
                string key = currRecord.MetadataKey;
                // A key is checked against views first, so a name present in both dictionaries is
                // treated as a view; a key matching neither leaves item null, and the ?. call
                // skips that record.
                if (ExistingViews.ContainsKey(key))
                    item = new SyncSchemaItem(currRecord, ExistingViews[key]);
                else if (ExistingTables.ContainsKey(key))
                    item = new SyncSchemaItem(currRecord, ExistingTables[key]);
                else
                    item = null;

                item?.Sync();

            }

        }
    }

    /// <summary>
    /// Wraps one metadata record; T is the shape its JSONStandard text deserializes to, and the two
    /// flags decide whether Update writes anything back.
    /// </summary>
    internal abstract class SyncItemBase<T>
    {
        private T _jsonObject;
        private T _jsonCustomObject;
        private bool _JsonUpdated = false;
        private bool _JsonCustomUpdated = false;

        private DTOBasic mmItem;

        protected SyncItemBase(DTOBasic metadataMainRecord)
        {
            mmItem = metadataMainRecord;
            // Deserialization happens in the constructor, so malformed JSON throws while the item
            // is being created, before any sync work runs.
            _jsonObject = Builder.DeserializeObject<T>(mmItem.JSONStandard);
        }

        internal string JsonStandard
        {
            get { return mmItem.JSONStandard; }
            // Marks the record for saving, but Update then overwrites JSONStandard with the
            // serialized _jsonObject.
            set { mmItem.JSONStandard = value; _JsonUpdated = true; }
        }

        internal string JsonCustom
        {
            get { return mmItem.JSONCustom; }
            // Sets only the custom flag; Update checks _JsonUpdated first, so this alone does not
            // cause a save.
            set { mmItem.JSONCustom = value; _JsonCustomUpdated = true; }
        }

        internal T JsonObject
        {
            get { return _jsonObject; }
            // Changes inside the object are saved only after it is assigned back through this
            // setter, because the setter is what raises the flag; DoViewSync reassigns for that
            // reason.
            set { _jsonObject = value; _JsonUpdated = true; }
        }

        internal T JsonCustomObject
        {
            get { return _jsonCustomObject; }
            // Setting the custom object marks both flags, so the custom JSON is serialized and
            // the record is saved.
            set { _jsonCustomObject = value; _JsonUpdated = true; _JsonCustomUpdated = true; }
        }

        internal abstract void DoSpecificSync();

        /// <summary>
        /// Runs the subclass comparison first and then the conditional save, so any setter used
        /// during DoSpecificSync decides whether the record is written.
        /// </summary>
        internal void Sync()
        {
            DoSpecificSync();
            Update();
        }


        private void Update()
        {
            // When no setter was used, nothing is serialized or sent to the database.
            if (_JsonUpdated)
            {
                mmItem.JSONStandard = Builder.SerializeObject(_jsonObject);
                if (_JsonCustomUpdated)
                {
                    mmItem.JSONCustom = Builder.SerializeObject(_jsonCustomObject);
                }
                CommonTableQuery<DTO.Table.SystemMetadataMain.DTOBasic>.Update(mmItem);
            }
        }
        private string SerializeJsonObject()
        {
            return Builder.SerializeObject(JsonObject);
        }

    }

    internal class SyncReportItem : SyncItemBase<Meta.Report.Report>
    {
        private Dictionary<string, DbView> _EViews;
        private Dictionary<string, DbTable> _ETables;
        private Dictionary<string, string> _RenamedTables;
        private System.Text.StringBuilder _ErrorList = new System.Text.StringBuilder();
        public SyncReportItem(DTOBasic mmItem, Dictionary<string, DbTable> existingTables, Dictionary<string, DbView> existingViews, Dictionary<string, string> renamedDict) : base(mmItem)
        {
            _EViews = existingViews;
            _ETables = existingTables;
            _RenamedTables = renamedDict;

        }

        internal override void DoSpecificSync()
        {
            // For each display field, the source name is resolved through the rename map and then
            // looked up among views first and tables second; a field found in neither is passed
            // over.
            for (int i = 0; i < JsonObject.DisplayFieldList.Count; i++)
            {
                bool changedName = false;
                var mmField = JsonObject.DisplayFieldList[i].Field;


                string tableOrView = GetTableOrViewName(mmField, ref changedName);

                if (_EViews.ContainsKey(tableOrView))
                {
                    SyncViewField(mmField, _EViews[tableOrView]);
                    continue;
                }

                if (_ETables.ContainsKey(tableOrView))
                {
                    SyncTableField(mmField, _ETables[tableOrView]);
                    continue;
                }

            }

        }
        private void SyncTableField(Meta.Report.FieldBase mmField, DbTable dbTable)
        {
            var existingField = GetField(mmField, dbTable);

            if (existingField != null)
            {
                //match
                return;
            }

        }

        private void SyncViewField(Meta.Report.FieldBase mmField, DbView dbView)
        {
            if (FieldExists(mmField, dbView))
            {

                return;
            }

        }

        /// <summary>
        /// For example, if the map holds "OldTbl" → "NewTbl", a field whose SchemaKey is "OldTbl"
        /// is looked up as "NewTbl" and fieldRenamed becomes true; keys not in the map are returned
        /// unchanged.
        /// </summary>
        private string GetTableOrViewName(Meta.Report.FieldBase mmField, ref bool fieldRenamed)
        {
            if (_RenamedTables.ContainsKey(mmField.Source.SchemaKey))
            {
                fieldRenamed = true;
                return _RenamedTables[mmField.Source.SchemaKey];
            }
            else
                return mmField.Source.SchemaKey;

        }

        private bool FieldExists(Meta.Report.FieldBase mmField, DbView eView)
        {
            // A view field matches on its fully qualified name, as a member of the view's list.
            if (!eView.FullyQualifiedNames.Contains(mmField.FullyQualifiedName))
            {
                return false;
            }

            return true;
        }

        private TableColumn GetField(Meta.Report.FieldBase mmField, DbTable eTable)
        {

            for (int i = 0; i < eTable.TableColumns.Count(); i++)
            {
                var tableField = eTable.TableColumns[i];
                // Table columns match only on an exact, case-sensitive comparison of
                // Definition.Name; the first match is returned, and null when there is none.
                if (mmField.Definition.Name == tableField.Name)
                {
                    return tableField;
                }

            }

            return null;
        }


    }

    /// <summary>
    /// Holds either a view or a table, depending on which constructor was used; the other field
    /// stays null.
    /// </summary>
    internal class SyncSchemaItem : SyncItemBase<Meta.DBSchema.RootDefinition>
    {
        private DbView _DbView;
        private DbTable _DbTable;
        public SyncSchemaItem(DTOBasic mmItem, DbView view) : base(mmItem)
        {
            _DbView = view;

        }

        public SyncSchemaItem(DTOBasic mmItem, DbTable table) : base(mmItem)
        {
            _DbTable = table;

        }

        internal override void DoSpecificSync()
        {

            // A null _DbTable means the view constructor built this item.
            if(_DbTable == null)
                DoViewSync();
            else
                DoTableSync();
        }

        private void DoViewSync()
        {

            // Strips the "CREATE VIEW [dbo].[name] AS " header, allowing one or two whitespace
            // characters before AS, so that only the query body remains; for example "CREATE VIEW
            // [dbo].[vSites] AS SELECT ..." becomes "SELECT ...". Text that does not match the
            // pattern is left as it is.
            string trimmedView = System.Text.RegularExpressions.Regex.Replace(_DbView.ViewQuery, @"CREATE VIEW \[dbo\].\[\w+\]\s\s?AS\s", string.Empty);

            // The comparison is upper-cased and trimmed, so differences in case or surrounding
            // whitespace do not count as a change; when the texts do differ, the untrimmed text is
            // stored.
            if (trimmedView.Trim().ToUpper() != JsonObject.View.QueryDefinition.Trim().ToUpper())
            {
                // definition is the same object reference; assigning it back through JsonObject is
                // what marks the record for saving.
                var definition = JsonObject;
                definition.View.QueryDefinition = trimmedView;
                JsonObject = definition;
            }
        }

        private void DoTableSync()
        {

        }

    }
}
