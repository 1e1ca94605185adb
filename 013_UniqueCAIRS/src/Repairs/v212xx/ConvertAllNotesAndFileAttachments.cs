/*
 * Copies file attachments and notes from legacy per-entity tables into the shared FileAttachments,
 * Note and NoteCategory tables, then rewrites report data-source metadata to point at the new
 * tables and columns. RunConversion builds a ListOldTables catalogue of legacy table names and
 * processes the file tables first and the note tables second. One RepairSchemaHelper, held in
 * m_dbHelper, is shared by every step. A legacy table that is absent is skipped, and a row is
 * skipped when a row with the same GUID already exists in the target, so a rerun only copies rows
 * the target lacks. Notes are read through raw data readers whose column ordinals are resolved
 * once per table by NoteTable and NoteCategoryTable.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Diagnostics;
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Repairs.Schema;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.Building;
using Unique.CoreBase.Root.DAOCore.SqlAccess;
using Unique.CoreBase.Root.NCESchemaMap.Entry;
using Unique.CoreBase.Root.NCESchemaMap.UINS;
using Unique.CoreBase.Root.Session;
using Unique.DTO.Model;
using Unique.Framework.Logging.Data;
using Unique.Meta.Custom;
using Unique.Meta.DBTool;
using Unique.Meta.DefinitionClass;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Unique.Meta.Util.ExistingMetadataUpdate;
using Unique.ManagedDAO;
using Unique.CoreBase.Root.UIQuery.Function;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.CAIRS.Repairs.v212xx
{
    /// <summary>
    /// A data conversion step. Its properties give the conversion framework the version it belongs
    /// to, its display name, a skip flag that is always false and its run-before setting.
    /// </summary>
    public class ConvertAllNotesAndFileAttachments : BaseConvertData
    {
        /// <summary>
        /// Created at the start of RunConversion and used by every later step, so the other methods
        /// assume it is already set.
        /// </summary>
        private RepairSchemaHelper m_dbHelper;

        public override String NeededVersion
        {
            get { return "4.0.14.21205"; }
        }

        public override String ConversionName
        {
            get { return "Convert all Notes and File Attachments"; }
        }

        public override bool SkipThisConversion
        {
            get { return false; }
        }

        public override IClsConvertData.RunBeforeOption RunBeforeSetting
        {
            get { return IClsConvertData.RunBeforeOption.AfterDbMergeXmlUpdate; }
        }

        public override void RunConversion(IConvertDataParams @params)
        {
            m_dbHelper = new RepairSchemaHelper(@params);
            // The constructor fills both FileTables and NoteTables. The same instance is used by
            // both phases and by the metadata rewrite.
            ListOldTables oldTables = new ListOldTables();
            RunConversion_FileTables(@params, oldTables);

            // Notes run after attachments, and the note phase ends with the report metadata
            // update.
            RunConversion_NoteTables(@params, oldTables);
        }

        private void RunConversion_FileTables(IConvertDataParams @params, ListOldTables oldTables)
        {
            // Schema is prepared once, before any attachment table is read, so the FileAttachments
            // and SystemRecordReference tables and the listed columns are in place before any row
            // is copied.
            PreConversionSchemaUpdates();

            // i counts tables for the message and s is the catalogue size (33 entries), so the
            // third message reads "Processing file attachment table 3 of 33:
            // SegmentFileAttachments". i also advances for tables that turn out to be absent.
            int i = 0, s = oldTables.FileTables.Count;
            foreach (OldTable fileItem in oldTables.FileTables)
            {
                i++;
                @params.Progress.UpdateProgressMessage(string.Format("Processing file attachment table {0} of {1}: {2}", i, s, fileItem.DataTableName));
                RunConversion_FileTables_Single(@params, fileItem);
            }
        }

        private void PreConversionSchemaUpdates()
        {
            m_dbHelper.CreateColumnIfMissing("SystemSettings", "GUID");
            m_dbHelper.CreateTableIfMissing("FileAttachments");
            m_dbHelper.CreateTableIfMissing("SystemRecordReference");
            m_dbHelper.CreateColumnIfMissing("SystemRecordReference", "UserGUID");
            m_dbHelper.CreateColumnIfMissing("SystemRecordReference", "AddSource");
            m_dbHelper.CreateColumnIfMissing("SystemRecordReference", "CreateDateTime");
            m_dbHelper.CreateColumnIfMissing("SystemRecordReference", "VersionStamp");
            m_dbHelper.MarkColumnNotRequired("SystemRecordReference", Unique.CAIRS.Common.Schema.SystemRecordReference.RECORDTYPE_DELETEDFIELD, "NVARCHAR(150)");
            m_dbHelper.MarkColumnNotRequired("SystemRecordReference", Unique.CAIRS.Common.Schema.SystemRecordReference.CURRENTSTATE_DELETEDFIELD, "TINYINT");
        }

        /// <summary>
        /// Column names of the legacy attachment tables, used by the DTO attributes below. Every
        /// file table in the catalogue is read with these same names.
        /// </summary>
        private class SchemaDef
        {
            public const string FdGUID = "GUID";
            public const string FdRelatedRecordGUID = "RelatedRecordGUID";
            public const string FdFileName = "File_Name";
            public const string FdOriginalFileSize = "Original_File_Size";
            public const string FdCompressedFileSize = "Compressed_File_Size";
            public const string FdFileBinary = "FileBinary";
            public const string FdExternalPath = "ExternalPath";
        }

        /// <summary>
        /// Row shape of a legacy attachment table. The primary key is the pair RelatedRecordGUID
        /// plus FileName, while GUID is an ordinary column. The conversion still uses GUID as the
        /// identity of the new FileAttachments row.
        /// </summary>
        [Serializable]
        private class DTOFileAttachmentOld : IDTOBase, GUIDField
        {
            [Column(SchemaDef.FdGUID)]
            public Guid GUID { get; set; }

            [PrimaryKey]
            [Column(SchemaDef.FdRelatedRecordGUID)]
            public Guid RelatedRecordGUID { get; set; }

            [PrimaryKey]
            [Column(SchemaDef.FdFileName)]
            public String FileName { get; set; }

            [Column(SchemaDef.FdOriginalFileSize)]
            public int OriginalFileSize { get; set; }

            [Column(SchemaDef.FdCompressedFileSize)]
            public int CompressedFileSize { get; set; }

            [Column(SchemaDef.FdFileBinary)]
            public byte[] FileBinary { get; set; }

            [Column(SchemaDef.FdExternalPath)]
            public String ExternalPath { get; set; }

            /// <summary>
            /// MemberwiseClone is shallow, so the copy shares the same FileBinary array with the
            /// original.
            /// </summary>
            public DTOFileAttachmentOld Copy()
            {
                return (DTOFileAttachmentOld)this.MemberwiseClone();
            }
        }

        /// <summary>
        /// Managed query that selects the mapped columns of one legacy attachment table with no
        /// WHERE clause, so one instance streams the whole table.
        /// </summary>
        private class QuerySelectOldFile : DAODataCommand.BaseManagedQuery<DTOFileAttachmentOld>
        {
            public QuerySelectOldFile(string p_tableName)
            {
                // The table name is stored before InitCommand so it is in place when the command
                // is initialised.
                this.m_tableOrViewName = p_tableName;
                InitCommand();
            }

            protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
            {
                AddSelectClause(sqlBuilder);

                sqlBuilder.AddFromClause(TableOrViewName());
            }

            //Instead of exposing the BaseEnumerate() in the query, we will expose our own enumeration call.
            public IEnumerable<DTOFileAttachmentOld> Enumerate()
            {
                return BaseEnumerate();
            }
        }

        private void RunConversion_FileTables_Single(IConvertDataParams @params, OldTable fileItem)
        {
            // Catalogued tables that are not in this database are skipped without a message.
            if (!m_dbHelper.TableExists(fileItem.DataTableName))
                return;

            // Captured once so each record message extends the table message rather than the
            // previous record message, e.g. "...3 of 33: SegmentFileAttachments - record 12".
            string baseStatus = @params.Progress.CurrentMessage;

            using (QuerySelectOldFile query = new QuerySelectOldFile(fileItem.DataTableName))
            {
                int i = 0;
                foreach (var oldFileItem in query.Enumerate())
                {
                    i++;
                    @params.Progress.UpdateProgressMessage(string.Format("{0} - record {1}", baseStatus, i));
                    // Lookup by the legacy GUID. A null result means the attachment has not been
                    // copied yet; an existing row is left untouched, so reruns skip attachments
                    // already copied.
                    var newItem = DAODataCommand.CommonQuery<Unique.DTO.Table.FileAttachments.DTOBasic>.TrySingle(oldFileItem.GUID);
                    if (newItem == null)
                    {
                        // A record reference is loaded or created for the owning record before the
                        // attachment is inserted. It is keyed by RelatedRecordGUID and this
                        // entry's primary table name.
                        var reference = DataChangeTrackerForMetaFrameworkBase.LoadOrCreateRecordReference(oldFileItem.RelatedRecordGUID, fileItem.PrimaryTableName, DataRowState.Unchanged, Unique.DTO.Table.SystemDataChange.ChangeSource.RepairsConversions);
                        newItem = new Unique.DTO.Table.FileAttachments.DTOBasic();
                        // Fields are copied one to one, keeping the legacy GUID, so the lookup on
                        // a later run finds this row.
                        newItem.GUID = oldFileItem.GUID;
                        newItem.CompressedFileSize = oldFileItem.CompressedFileSize;
                        newItem.ExternalPath = oldFileItem.ExternalPath;
                        newItem.FileBinary = oldFileItem.FileBinary;
                        newItem.FileName = oldFileItem.FileName;
                        newItem.OriginalFileSize = oldFileItem.OriginalFileSize;
                        newItem.RelatedRecordGUID = oldFileItem.RelatedRecordGUID;
                        DAODataCommand.CommonTableQuery<Unique.DTO.Table.FileAttachments.DTOBasic>.Insert(newItem);
                    }
                }
            }
        }

        private void RunConversion_NoteTables(IConvertDataParams @params, ListOldTables oldTables)
        {

            int i = 0, s = oldTables.NoteTables.Count;
            Unique.DTO.Table.Note.SchemaName newNoteSchema = new Unique.DTO.Table.Note.SchemaName();
            // The shared Note table is prepared once, before any note table is read. The renames
            // carry the legacy columns Note and NoteFormat over to the new text and HTML column
            // names, and the helper is asked to widen Subject if necessary.
            m_dbHelper.CreateTableIfMissing(newNoteSchema.TableOrViewName());

            m_dbHelper.RenameColumnIfExisting(newNoteSchema.TableOrViewName(), "Note", newNoteSchema.FnNoteText(false));
            m_dbHelper.RenameColumnIfExisting(newNoteSchema.TableOrViewName(), "NoteFormat", newNoteSchema.FnNoteHTML(false));
            m_dbHelper.IncreaseColumnLengthIfNecessary(newNoteSchema.TableOrViewName(), newNoteSchema.FnSubject(false));

            foreach (NoteTable noteItem in oldTables.NoteTables)
            {
                i++;
                @params.Progress.UpdateProgressMessage(string.Format("Processing note table {0} of {1}: {2}", i, s, noteItem.DataTableName));
                // Categories are copied before the notes of the same table, so categories
                // referenced through CategoryGUID are inserted ahead of the notes that use them.
                RunConversion_NoteTables_SingleCategory(@params, noteItem);
                RunConversion_NoteTables_Single(@params, noteItem);
            }

            // Runs once, after every note table has been copied.
            RunConversion_UpdateNotesInGlobalReports(@params, oldTables);
        }

        private void RunConversion_UpdateNotesInGlobalReports(IConvertDataParams @params, ListOldTables oldTables)
        {
            // Builder data-source metadata is loaded once, and the same list is passed to both
            // update passes.
            var lstMeta = MetaDB.LoadByCategory(SystemMetadataCategory.BuilderDataSources);

//Notes
            var newNoteSchema = new Unique.DTO.Table.Note.SchemaName();
            List<RenameDbSchema> lstRename = new List<RenameDbSchema>();
            // Note tables that share a category table, such as SegmentNotes with CircuitNotes,
            // queue the same category rename more than once.
            foreach (NoteTable noteItem in oldTables.NoteTables)
            {
                // FnParentGUID differs per table; for example, CircuitNotes maps CircuitGUID to
                // the new related-record column.
                AddNewFieldRename(lstRename, noteItem.DataTableName, noteItem.FnParentGUID, newNoteSchema.FnRelatedRecordGUID(false));
                AddNewFieldRename(lstRename, noteItem.DataTableName, noteItem.FnAuthorName, newNoteSchema.FnAuthorName(false));
                AddNewFieldRename(lstRename, noteItem.DataTableName, noteItem.FnCategoryGUID, newNoteSchema.FnCategoryGUID(false));
                AddNewFieldRename(lstRename, noteItem.DataTableName, noteItem.FnDateOfNote, newNoteSchema.FnNoteDate(false));
                AddNewFieldRename(lstRename, noteItem.DataTableName, noteItem.FnNoteText, newNoteSchema.FnNoteText(false));
                AddNewFieldRename(lstRename, noteItem.DataTableName, noteItem.FnSubject, newNoteSchema.FnSubject(false));

//Note Categories
                var newCategorySchema = new Unique.DTO.Table.NoteCategory.SchemaName();
                AddNewFieldRename(lstRename, noteItem.CategoryTable.TableName, noteItem.CategoryTable.FnCategoryName, newCategorySchema.FnCategoryName(false));

            }

            // First pass: column renames, each keyed on an old table name, are applied while the
            // metadata still names the legacy tables. The table renames follow in a second pass.
            MetadataUpdate.UpdateExisting(lstRename, SystemMetadataCategory.BuilderDataSources, lstMeta, true, null);

            lstRename = new List<RenameDbSchema>();
            foreach (NoteTable noteItem in oldTables.NoteTables)
            {
                // Every legacy note table maps to the one Note table, and every legacy category
                // table maps to the one NoteCategory table.
                AddNewTableRename(lstRename, noteItem.DataTableName, newNoteSchema.TableOrViewName());

                var newCategorySchema = new Unique.DTO.Table.NoteCategory.SchemaName();
                AddNewTableRename(lstRename, noteItem.CategoryTable.TableName, newCategorySchema.TableOrViewName());
            }

            MetadataUpdate.UpdateExisting(lstRename, SystemMetadataCategory.BuilderDataSources, lstMeta, true, null);
        }

        /// <summary>
        /// Queues a column rename for one legacy table. When the old and new names are equal under
        /// String.Equals, an ordinal, case-sensitive comparison, nothing is queued, so unchanged
        /// columns produce no metadata change.
        /// </summary>
        private void AddNewFieldRename(List<RenameDbSchema> lstRename, string oldTable, string oldField, string newField)
        {
            if (String.Equals(oldField, newField)) return;
            RenameDbSchema rename = new RenameDbSchema();
            rename.OldTableName = oldTable;
            rename.OldColumnName = oldField;
            rename.NewColumnName = newField;
            lstRename.Add(rename);
        }
        /// <summary>
        /// Queues a table rename. There is no equality check, so every call adds an entry.
        /// </summary>
        private void AddNewTableRename(List<RenameDbSchema> lstRename, string oldTable, string newTable)
        {
            RenameDbSchema rename = new RenameDbSchema();
            rename.OldTableName = oldTable;
            rename.NewTableName = newTable;
            lstRename.Add(rename);
        }

        private void RunConversion_NoteTables_Single(IConvertDataParams @params, NoteTable noteItem)
        {
            if (!m_dbHelper.TableExists(noteItem.DataTableName))
                return;

            string baseStatus = @params.Progress.CurrentMessage;

            // A fresh DAO manager builds a SELECT * over the legacy table, and its reader streams
            // the rows. Ordinals are resolved by name, so the legacy column order does not matter.
            IDAOManager newDaoManager = DAOFactory.CreateGeneralDAOManager();

            var sqlBuilder = newDaoManager.CreateCommandBuilder();
            sqlBuilder.AddSelectAllFromTable(noteItem.DataTableName);

            using (var cmnd = sqlBuilder.BuildDbCommand())
            using (var reader = newDaoManager.ExecutionManager.ExecuteReader(cmnd))
            {
                int i = 0;
                // Must run before the first Read. It fills the Pos ordinals on this NoteTable from
                // the reader's column names and throws if a required column is missing.
                noteItem.SetReaderPosition(reader);

                while (reader.Read())
                {
                    i++;
                    @params.Progress.UpdateProgressMessage(string.Format("{0} - record {1}", baseStatus, i));
                    // The wrapper is started as new before its DTO fields are filled, and SaveDTO
                    // writes it at the end.
                    var wrapper = new DTOStateWrapper<Unique.DTO.Table.Note.DTOBasic>();
                    wrapper.StartNew();
                    // GUID, parent GUID and note date are read without a null check, so a null in
                    // any of them raises an exception from the reader and stops the conversion.
                    wrapper.DTO.GUID = reader.GetGuid(noteItem.PosGuid);
                    wrapper.DTO.RelatedRecordGUID = reader.GetGuid(noteItem.PosParentGUID);
                    if (!reader.IsDBNull(noteItem.PosAuthorName))
                    {
                        wrapper.DTO.AuthorName = reader.GetString(noteItem.PosAuthorName);
                    }
                    if (!reader.IsDBNull(noteItem.PosCategoryGUID))
                    {
                        // Each optional column is set only when it is not DBNull; otherwise the
                        // DTO keeps its default. CategoryGUID, text, rich XML and subject are read
                        // through the manager's Read helpers.
                        wrapper.DTO.CategoryGUID = newDaoManager.ReadGuid(reader, noteItem.PosCategoryGUID);
                    }
                    if (!reader.IsDBNull(noteItem.PosNoteText))
                    {
                        wrapper.DTO.NoteText = newDaoManager.ReadString(reader, noteItem.PosNoteText);
                    }
                    wrapper.DTO.NoteDate = reader.GetDateTime(noteItem.PosDateOfNote);
                    if (!reader.IsDBNull(noteItem.PosRichNoteXML))
                    {
                        // Rich XML is converted to HTML and stored in NoteHTML. An empty string in
                        // the column gives an empty NoteHTML.
                        wrapper.DTO.NoteHTML = ConvertRichNoteXmlToHtml(newDaoManager.ReadString(reader, noteItem.PosRichNoteXML));
                    }
                    if (!reader.IsDBNull(noteItem.PosSubject))
                    {
                        wrapper.DTO.Subject = newDaoManager.ReadString(reader, noteItem.PosSubject);
                    }
                    // The existence check runs after the row is mapped, so a skipped note still
                    // costs a full read. A note whose GUID already exists is never overwritten.
                    var existingNote = DAODataCommand.CommonQuery<Unique.DTO.Table.Note.DTOBasic>.TrySingle(wrapper.DTO.GUID); //Use Try and skip notes that already exist.
                    if (existingNote != null)
                        continue;
                    wrapper.SaveDTO();   //Save all at once - no details saved with master.
                }
            }
        }

        /// <summary>
        /// Null or empty input returns String.Empty without calling NoteLibrary. Any other text is
        /// passed to NoteLibrary.ConvertXmlToHtml unchanged.
        /// </summary>
        private string ConvertRichNoteXmlToHtml(string noteXML)
        {
            if (string.IsNullOrEmpty(noteXML))
            {
                return String.Empty;
            }
            string noteHTML = NoteLibrary.ConvertXmlToHtml(noteXML);
            return noteHTML;
        }

        private void RunConversion_NoteTables_SingleCategory(IConvertDataParams @params, NoteTable noteItem)
        {
            Unique.DTO.Table.NoteCategory.SchemaName newNoteCatSchema = new Unique.DTO.Table.NoteCategory.SchemaName();
            var categoryTable = noteItem.CategoryTable;
            // Returns before touching the NoteCategory schema when the legacy category table is
            // absent. The table creation and rename below repeat for each note table whose
            // category table exists.
            if (!m_dbHelper.TableExists(categoryTable.TableName))
                return;

            m_dbHelper.CreateTableIfMissing(newNoteCatSchema.TableOrViewName());
            // Carries a legacy NoteTemplateJSON column over to the template HTML column name.
            m_dbHelper.RenameColumnIfExisting(newNoteCatSchema.TableOrViewName(), "NoteTemplateJSON", newNoteCatSchema.FnNoteTemplateHTML(false));

            string baseStatus = @params.Progress.CurrentMessage;
            IDAOManager newDaoManager = DAOFactory.CreateGeneralDAOManager();
            var sqlBuilder = newDaoManager.CreateCommandBuilder();
            sqlBuilder.AddSelectAllFromTable(categoryTable.TableName);

            using (var cmnd = sqlBuilder.BuildDbCommand())
            using (var reader = newDaoManager.ExecutionManager.ExecuteReader(cmnd))
            {
                // Ordinals are reset on every read because one category table object can be shared
                // by several note tables and is read again for each of them.
                categoryTable.SetReaderPosition(reader);
                int i = 0;
                while (reader.Read())
                {
                    i++;
                    @params.Progress.UpdateProgressMessage(string.Format("{0} - category {1}", baseStatus, i));
                    var nd = new Unique.DTO.Table.NoteCategory.DTOBasic();
                    nd.GUID = reader.GetGuid(categoryTable.PosGuid);
                    // SchemaKey is the primary table of the note table being processed, so the
                    // first owner of a shared category table wins. CircuitNoteCategory is read for
                    // CircuitNotes first, so its rows get SchemaKey Circuit, and the repeat read
                    // for SegmentNotes skips them as existing.
                    nd.SchemaKey = noteItem.PrimaryTableName;
                    // The category name is read without a null check, so a null name raises an
                    // exception.
                    nd.CategoryName = reader.GetString(categoryTable.PosCategoryName);
                    if (!reader.IsDBNull(categoryTable.PosDefaultTemplateXML))
                    {
                        nd.NoteTemplateHTML = ConvertRichNoteXmlToHtml(newDaoManager.ReadString(reader, categoryTable.PosDefaultTemplateXML));
                    }
                    var existingCat = DAODataCommand.CommonQuery<Unique.DTO.Table.NoteCategory.DTOBasic>.TrySingle(nd.GUID);
                    if (existingCat != null)
                        continue;
                    DAODataCommand.CommonTableQuery<Unique.DTO.Table.NoteCategory.DTOBasic>.Insert(nd);
                }
            }
        }


        /// <summary>
        /// One catalogue entry: the legacy table to read and the primary table its rows belong to.
        /// The primary table name becomes the record reference table for attachments and the
        /// SchemaKey for categories.
        /// </summary>
        public class OldTable
        {
            public static OldTable Create(string p_dataTableName, string p_primaryTableName)
            {
                OldTable newT = new OldTable();
                newT.DataTableName = p_dataTableName;
                newT.PrimaryTableName = p_primaryTableName;
                return newT;
            }

            public string DataTableName { get; set; }
            public string PrimaryTableName { get; set; }
        }

        /// <summary>
        /// Column names (Fn) and resolved ordinals (Pos) for one legacy note table. The Fn defaults
        /// fit most tables, and the catalogue sets FnParentGUID and CategoryTable per table. The
        /// Pos values are only valid for the reader passed to the latest SetReaderPosition call.
        /// </summary>
        public class NoteTable : OldTable
        {
            public string FnParentGUID { get; set; }
            //Fields
            public string FnDateOfNote { get; set; } = "Date_Of_Note";
            public string FnSubject { get; set; } = "Subject";
            public string FnNoteText { get; set; } = "NoteText";
            public string FnAuthorGUID { get; set; } = "AuthorGUID";
            public string FnAuthorName { get; set; } = "Author_Name";
            public string FnLastModifiedByName { get; set; } = "Last_Modified_By_Name";
            public string FnLastModifiedDate { get; set; } = "Last_Modified_Date";
            public string FnLastModifiedByGUID { get; set; } = "LastModifiedByGUID";
            public string FnRichNoteXML { get; set; } = "RichNoteXML";
            public string FnCategoryGUID { get; set; } = "CategoryGUID";

            /// <summary>
            /// Collects all column names into a set, echoing them to the debug output, so the
            /// author columns can be tested without GetOrdinal throwing. Every other name is
            /// resolved with GetOrdinal, which throws IndexOutOfRangeException when the column is
            /// absent.
            /// </summary>
            public void SetReaderPosition(IDataReader reader)
            {
                var tmp = new HashSet<string>();
                Debug.Print("---------------------------------");
                Debug.Print(this.DataTableName);
                Debug.Print("---------------------------------");
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    var fName = reader.GetName(i);
                    Debug.Print(fName);
                    tmp.Add(fName);
                }
                Debug.Print("---------------------------------");
                // The GUID column name is fixed here and cannot be set per table.
                PosGuid = reader.GetOrdinal("GUID");
                PosParentGUID = reader.GetOrdinal(FnParentGUID);
                PosDateOfNote = reader.GetOrdinal(FnDateOfNote);
                PosSubject = reader.GetOrdinal(FnSubject);
                PosNoteText = reader.GetOrdinal(FnNoteText);
                PosAuthorGUID = reader.GetOrdinal(FnAuthorGUID);

                // Author_Name is tried first, and because of the short-circuit OR, AuthorName is
                // looked up only when Author_Name is absent. The set lookup is case-sensitive, so
                // names must match exactly; if neither matches, the table fails with an exception.
                var setAuthor = TrySetAuthorPos(tmp, reader, FnAuthorName);
                setAuthor = setAuthor || TrySetAuthorPos(tmp, reader, "AuthorName");
                if (!setAuthor)
                {
                    throw new Exception("Unable to find author in note table.  Conversion failed.");
                }
                PosLastModifiedByName = reader.GetOrdinal(FnLastModifiedByName);
                PosLastModifiedDate = reader.GetOrdinal(FnLastModifiedDate);
                PosLastModifiedByGUID = reader.GetOrdinal(FnLastModifiedByGUID);
                PosRichNoteXML = reader.GetOrdinal(FnRichNoteXML);
                PosCategoryGUID = reader.GetOrdinal(FnCategoryGUID);
            }

            /// <summary>
            /// Sets PosAuthorName only when the name is in the collected set, and returns whether
            /// it did.
            /// </summary>
            private bool TrySetAuthorPos(HashSet<string> hsName, IDataReader reader, string name)
            {
                if (!hsName.Contains(name))
                    return false;
                this.PosAuthorName = reader.GetOrdinal(name);
                return true;
            }

            public int PosGuid { get; set; }
            public int PosParentGUID { get; set; }
            public int PosDateOfNote { get; set; }
            public int PosSubject { get; set; }
            public int PosNoteText { get; set; }
            public int PosAuthorGUID { get; set; }
            public int PosAuthorName { get; set; }
            public int PosLastModifiedByName { get; set; }
            public int PosLastModifiedDate { get; set; }
            public int PosLastModifiedByGUID { get; set; }
            public int PosRichNoteXML { get; set; }
            public int PosCategoryGUID { get; set; }

            /// <summary>
            /// May be the same instance as another NoteTable's, so resolving its ordinals for one
            /// table overwrites them for the other.
            /// </summary>
            public NoteCategoryTable CategoryTable { get; set; }
        }

        /// <summary>
        /// Column names and ordinals for one legacy category table. Only the category name column
        /// differs per table, e.g. Circuit_Note_Category; GUID and DefaultTemplateXML are fixed.
        /// </summary>
        public class NoteCategoryTable
        {
            //Fields
            public string FnDefaultTemplateXML { get; set; } = "DefaultTemplateXML";
            public string FnCategoryName { get; set; }

            public static NoteCategoryTable Create(string p_tableName, string p_fnCategoryName)
            {
                var newT = new NoteCategoryTable();
                newT.TableName = p_tableName;
                newT.FnCategoryName = p_fnCategoryName;
                return newT;
            }

            public string TableName { get; set; }

            /// <summary>
            /// Resolves all three ordinals with GetOrdinal, so a missing column throws. It must be
            /// called before the reader's rows are used.
            /// </summary>
            public void SetReaderPosition(IDataReader reader)
            {
                PosGuid = reader.GetOrdinal("GUID");
                PosCategoryName = reader.GetOrdinal(FnCategoryName);
                PosDefaultTemplateXML = reader.GetOrdinal(FnDefaultTemplateXML);
            }

            public int PosGuid { get; set; }

            public int PosCategoryName { get; set; }
            public int PosDefaultTemplateXML { get; set; }
        }

        /// <summary>
        /// Hard-coded catalogue of 33 attachment tables and 24 note tables, each paired with the
        /// primary table it belongs to. DictTable indexes every entry by data table name across
        /// both lists.
        /// </summary>
        public class ListOldTables
        {
            public ListOldTables()
            {
                // The dictionary must exist before the Add calls, because every AddTable call
                // inserts into it.
                DictTable = new Dictionary<string, OldTable>();
                AddAllFileTables();
                AddAllNoteTables();
            }

            private void AddAllFileTables()
            {
                // Tables are processed in the order of this list.
                FileTables = new List<OldTable>();
                AddFileTable("CellPhoneFileAttachments", "CellPhoneMain");
                AddFileTable("CircuitFileAttachments", "Circuit");
                AddFileTable("SegmentFileAttachments", "Segment");
                AddFileTable("HardwareFileAttachments", "Hardware");
                AddFileTable("LandRadioFileAttachments", "LandRadio");
                AddFileTable("SetMainFileAttachments", "SetMain");
                AddFileTable("AS5300PhoneFileAttachments", "AS5300Phone");
                AddFileTable("CustomerCodeFileAttachments", "BillingCustomerCode");
                AddFileTable("BillingFundedProgramFileAttachments", "BillingFundedProgram");
                AddFileTable("AuthorizationCodeFileAttachments", "AuthorizationCode");
                AddFileTable("BillingAccountFileAttachments", "BillingAccount");
                AddFileTable("VendorFileAttachments", "Vendor");
                AddFileTable("BillableCostFileAttachments", "EquipmentServiceMain");
                AddFileTable("BillingPeriodFileAttachments", "BillingPeriod");
                AddFileTable("BillingPeriodRunFileAttachments", "BillingPeriodRun");
                AddFileTable("BillingPeriodInvoiceFileAttachments", "BillingPeriodInvoice");
                AddFileTable("VendorInvoiceFileAttachments", "VendorInvoice");
                AddFileTable("SubscriberFileAttachments", "SubscriberMain");
                AddFileTable("CiscoPhoneFileAttachments", "CiscoPhone");
                AddFileTable("BuildingFileAttachments", "Building");
                AddFileTable("ConnectionGroupFileAttachments", "ConnectionGroup");
                AddFileTable("ConnectionPathFileAttachments", "ConnectionPath");
                AddFileTable("NetworkDeviceFileAttachments", "NetworkDevice");
                AddFileTable("SiteFileAttachments", "Site");
                AddFileTable("WorkPackageFileAttachments", "WorkPackage");
                AddFileTable("WorkProjectFileAttachments", "WorkProject");
                AddFileTable("GeneralTaskFileAttachments", "GeneralTaskMain");
                AddFileTable("CALTETIXConfigFileAttachments", "CALTETIXConfigFile");
                AddFileTable("OrganizationFileAttachments", "OrgData");
                AddFileTable("PreventiveMaintenanceJobFileAttachments", "PreventiveMaintenanceJobMain");
                AddFileTable("StandardDirectoryFileAttachments", "StandardDirectory");
                AddFileTable("StandardSetDeviceFileAttachments", "StandardSetDevice");
                AddFileTable("WorkOrderFileAttachments", "WorkOrderMain");
            }

            private void AddFileTable(string p_dataTableName, string p_primaryTableName)
            {
                AddTable<OldTable>(p_dataTableName, p_primaryTableName, FileTables);
            }

            private void AddAllNoteTables()
            {
                NoteTables = new List<NoteTable>();
                AddNoteTable("CellPhoneNotes", "CellPhoneMain", "CellPhoneGUID", NoteCategoryTable.Create("CellPhoneNoteCategory", "CellPhone_Note_Category"));
                // The returned entry is kept so that SegmentNotes can reuse its category table
                // object, giving both note tables one shared CircuitNoteCategory.
                var circuitNoteTable = AddNoteTable("CircuitNotes", "Circuit", "CircuitGUID", NoteCategoryTable.Create("CircuitNoteCategory", "Circuit_Note_Category"));
                AddNoteTable("SegmentNotes", "Segment", "SegmentGUID", circuitNoteTable.CategoryTable);
                AddNoteTable("HardwareNotes", "Hardware", "HardwareGUID", NoteCategoryTable.Create("HardwareNoteCategory", "Hardware_Note_Category"));
                AddNoteTable("LandRadioNotes", "LandRadio", "LandRadioGUID", NoteCategoryTable.Create("LandRadioNoteCategory", "LandRadio_Note_Category"));
                AddNoteTable("AS5300PhoneNotes", "AS5300Phone", "AS5300PhoneGUID", NoteCategoryTable.Create("AS5300PhoneNoteCategory", "AS5300Phone_Note_Category"));
                AddNoteTable("CustomerCodeNotes", "BillingCustomerCode", "CustomerCodeGUID", NoteCategoryTable.Create("CustomerCodeNoteCategory", "Customer_Code_Note_Category"));
                AddNoteTable("BillingFundedProgramNotes", "BillingFundedProgram", "BillingFundedProgramGUID", NoteCategoryTable.Create("BillingFundedProgramNoteCategory", "BillingFundedProgram_Note_Category"));
                // Legacy names need not follow the entity name: billing account notes live in
                // AcctNotes with parent column BillAcctGUID.
                AddNoteTable("AcctNotes", "BillingAccount", "BillAcctGUID", NoteCategoryTable.Create("BillingAccountNoteCategory", "Account_Note_Category"));
                AddNoteTable("AuthorizationCodeNotes", "AuthorizationCode", "AuthorizationCodeGUID", NoteCategoryTable.Create("AuthorizationCodeNoteCategory", "AuthorizationCode_Note_Category"));
                AddNoteTable("VendorNotes", "Vendor", "VendorGUID", NoteCategoryTable.Create("VendorNoteCategory", "Vendor_Note_Category"));
                // BillingPeriodNoteCategory is shared with BillingPeriodRunNotes below, and
                // BillingPeriodInvoiceNoteCategory is shared with VendorInvoiceNotes.
                var bpNotes = AddNoteTable("BillingPeriodNotes", "BillingPeriod", "BillingPeriodGUID", NoteCategoryTable.Create("BillingPeriodNoteCategory", "BillingPeriod_Note_Category"));
                var bpiNotes = AddNoteTable("BillingPeriodInvoiceNotes", "BillingPeriodInvoice", "BillingPeriodInvoiceGUID", NoteCategoryTable.Create("BillingPeriodInvoiceNoteCategory", "BillingPeriodInvoice_Note_Category"));
                AddNoteTable("BillingPeriodRunNotes", "BillingPeriodRun", "BillingPeriodRunGUID", bpNotes.CategoryTable);
                AddNoteTable("VendorInvoiceNotes", "VendorInvoice", "VendorInvoiceGUID", bpiNotes.CategoryTable);
                AddNoteTable("SubscriberNotes", "SubscriberMain", "SubscriberGUID", NoteCategoryTable.Create("SubscriberNoteCategory", "Subscriber_Note_Category"));
                AddNoteTable("CiscoPhoneNotes", "CiscoPhone", "CiscoPhoneGUID", NoteCategoryTable.Create("CiscoPhoneNoteCategory", "CiscoPhone_Note_Category"));
                AddNoteTable("NetworkDeviceNotes", "NetworkDevice", "NetworkDeviceGUID", NoteCategoryTable.Create("NetworkDeviceNoteCategory", "NetworkDevice_Note_Category"));
                AddNoteTable("WorkProjectNotes", "WorkProject", "WorkProjectGUID", NoteCategoryTable.Create("WorkProjectNoteCategory", "General_Order_Note_Category"));
                AddNoteTable("GeneralTaskNotes", "GeneralTaskMain", "GeneralTaskGUID", NoteCategoryTable.Create("GeneralTaskNoteCategory", "General_Task_Note_Category"));
                AddNoteTable("PreventiveMaintenanceJobNotes", "PreventiveMaintenanceJobMain", "PreventiveMaintenanceJobGUID", NoteCategoryTable.Create("PreventiveMaintenanceJobNoteCategory", "PreventiveMaintenanceJob_Note_Category"));
                AddNoteTable("StandardDirectoryNotes", "StandardDirectory", "StandardDirectoryGUID", NoteCategoryTable.Create("StandardDirectoryNoteCategory", "StandardDirectory_Note_Category"));
                AddNoteTable("StandardSetDeviceNotes", "StandardSetDevice", "StandardSetDeviceGUID", NoteCategoryTable.Create("StandardSetDeviceNoteCategory", "StandardSetDevice_Note_Category"));
                AddNoteTable("WorkOrderNotes", "WorkOrderMain", "WorkOrderGUID", NoteCategoryTable.Create("WorkOrderNoteCategory", "Order_or_Trouble_Note_Category"));
            }

            private NoteTable AddNoteTable(string p_dataTableName, string p_primaryTableName, string p_fnParentGuid, NoteCategoryTable categoryTable)
            {
                var newNote = AddTable<NoteTable>(p_dataTableName, p_primaryTableName, NoteTables);
                newNote.FnParentGUID = p_fnParentGuid;
                newNote.CategoryTable = categoryTable;
                return newNote;
            }

            /// <summary>
            /// Creates an entry of the requested subtype, registers it in DictTable and appends it
            /// to the given list. Dictionary.Add throws ArgumentException on a repeated data table
            /// name, so names must be unique across the file and note lists.
            /// </summary>
            private OLD AddTable<OLD>(string p_dataTableName, string p_primaryTableName, List<OLD> lstTable)
                where OLD : OldTable, new()
            {
                OLD newT = new OLD();
                newT.DataTableName = p_dataTableName;
                newT.PrimaryTableName = p_primaryTableName;
                DictTable.Add(p_dataTableName, newT);
                lstTable.Add(newT);
                return newT;
            }

            /// <summary>
            /// Filled once by the constructor. The setters are private, so callers only read the
            /// catalogue.
            /// </summary>
            public Dictionary<string, OldTable> DictTable { get; private set; }
            public List<OldTable> FileTables { get; private set; }
            public List<NoteTable> NoteTables { get; private set; }

        }
    }
}
