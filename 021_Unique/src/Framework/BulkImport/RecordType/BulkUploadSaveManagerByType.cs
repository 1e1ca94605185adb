using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using static Unique.Framework.BulkImport.RecordType.BulkUploadManager;
using ImportStatus = Unique.DTO.Table.BulkImportFile.ImportStatus;

namespace Unique.Framework.BulkImport.RecordType
{
    /// <summary>
    /// What BulkUploadSaveManager hands a bulk upload, the grid's edits of the import records or a
    /// project change to: the save manager of the project's kind of import.
    /// </summary>
    interface IBulkUploadSaveManager
    {
        void Save(BulkUploadData data);

        void SaveEdited(DataTable edited, Unique.DTO.Table.BulkImportProject.DTOBasic project);

        void CheckPendingRecords(Unique.DTO.Table.BulkImportProject.DTOBasic project);
    }

    /// <summary>
    /// Saves the rows of a bulk upload as records of one import table (TDTO): each mapped cell goes
    /// to the field of its column (a subclass handles its own fields in UpdateCustomField; an empty
    /// cell leaves its field unset), the row is checked (BeforeSaveRow) and updates the pending
    /// import record it matches (TryLoadMatchingImport) or is added. A kind with nothing more
    /// described has no fields of its own, no check and no match: each row is added.
    /// </summary>
    class BulkUploadSaveManagerByType<TDTO, TSchema> : IBulkUploadSaveManager
        where TDTO : class, IDTOBase, Unique.DTO.IDTOBulkImportBase, new()
        where TSchema : IBulkImportRecordBase, new()
    {
        protected static readonly TSchema Sch = new TSchema();
        protected static readonly TSchema SchBase = Sch;

        protected UserPrivileges UserPrivileges { get; private set; }

        public BulkUploadSaveManagerByType(UserPrivileges p_userPrivileges)
        {
            UserPrivileges = p_userPrivileges;
        }

        protected virtual void UpdateCustomField(BulkImportAssociationViewModel assocItem, TDTO phoneDTO, BulkRowData bulkRow)
        {
        }

        protected virtual void BeforeSaveRow(TDTO phoneDTO, BulkUploadData data, BulkRowData bulkRow)
        {
        }

        protected virtual TDTO TryLoadMatchingImport(BulkUploadData data, TDTO newRecord)
        {
            return null;
        }

        /// <summary>
        /// Saves the batch's rows (data.Row) to the project and notes in data.AddedProgressMessage
        /// how many were added, updated and marked with errors.
        /// </summary>
        public void Save(BulkUploadData data)
        {
            List<BulkImportAssociationViewModel> mappings = BulkImportAssociationViewModel.FromTemplate(data.TemplateJson);
            int added = 0, updated = 0, errors = 0;
            foreach (string row in data.Row ?? new List<string>())
            {
                var bulkRow = new BulkRowData(row);
                var phoneDTO = new TDTO();
                var record = phoneDTO;
                record.BulkImportProjectGUID = data.Project.GUID;
                record.ImportStatus = (byte)ImportStatus.Not_Started;
                foreach (BulkImportAssociationViewModel assocItem in mappings)
                {
                    bulkRow.CellValue = assocItem.ValueOf(bulkRow);
                    // An empty cell leaves its field unset.
                    if (string.IsNullOrEmpty(bulkRow.CellValue)) continue;
                    SetField(assocItem.FieldName, phoneDTO, bulkRow);
                    UpdateCustomField(assocItem, phoneDTO, bulkRow);
                }
                BeforeSaveRow(phoneDTO, data, bulkRow);
                if (bulkRow.HasNotes) errors++;
                record.ImportProcessNotes = bulkRow.HasNotes ? bulkRow.Notes : null;
                TDTO match = TryLoadMatchingImport(data, phoneDTO);
                if (match != null)
                {
                    record.GUID = match.GUID;
                    CommonTableQuery<TDTO>.Update(phoneDTO);
                    updated++;
                }
                else
                {
                    record.GUID = Guid.NewGuid();
                    CommonTableQuery<TDTO>.Insert(phoneDTO);
                    added++;
                }
            }
            data.AddedProgressMessage = string.Format("{0} added, {1} updated, {2} with errors.", added, updated, errors);
        }

        /// <summary>
        /// Saves the import records the user added or changed in the project's record grid (the
        /// rows of edited, of this import table). A record not imported yet is checked again as an
        /// uploaded row is (its status and notes are the check's); an added record without a GUID
        /// gets one and belongs to the project.
        /// </summary>
        public void SaveEdited(DataTable edited, Unique.DTO.Table.BulkImportProject.DTOBasic project)
        {
            var data = new BulkUploadData { Project = project };
            foreach (DataRow row in edited.Rows)
            {
                if (row.RowState != DataRowState.Added && row.RowState != DataRowState.Modified) continue;
                TDTO record = Unique.CoreBase.DTO.Transfer.From.DataRow<TDTO>(row);
                if (record.ImportStatus == (byte)ImportStatus.Not_Started || record.ImportStatus == (byte)BulkImportStatusEnum.Error)
                {
                    Check(record, data);
                }
                if (row.RowState == DataRowState.Added)
                {
                    if (record.GUID == Guid.Empty) record.GUID = Guid.NewGuid();
                    if (record.BulkImportProjectGUID == Guid.Empty && project != null) record.BulkImportProjectGUID = project.GUID;
                    CommonTableQuery<TDTO>.Insert(record);
                }
                else
                {
                    CommonTableQuery<TDTO>.Update(record);
                }
            }
        }

        /// <summary>
        /// After a change of the project, checks its pending import records (not imported yet and
        /// not marked with errors) against the project as it now stands: a record the check fails
        /// is marked with the error and its notes.
        /// </summary>
        public void CheckPendingRecords(Unique.DTO.Table.BulkImportProject.DTOBasic project)
        {
            var data = new BulkUploadData { Project = project };
            var a = ArgsBaseQueryInfo.NewWithLists();
            AddStandardPendingRecordSearch(data, a);
            foreach (TDTO record in CommonQuery<TDTO>.List(a))
            {
                if (Check(record, data)) CommonTableQuery<TDTO>.Update(record);
            }
        }

        /// <summary>
        /// Runs the row check on a stored record: the record's status becomes Error when the check
        /// notes something, Not_Started otherwise, and its notes are the check's. True when it fails.
        /// </summary>
        private bool Check(TDTO record, BulkUploadData data)
        {
            var bulkRow = new BulkRowData(null);
            record.ImportStatus = (byte)ImportStatus.Not_Started;
            BeforeSaveRow(record, data, bulkRow);
            record.ImportProcessNotes = bulkRow.HasNotes ? bulkRow.Notes : null;
            return bulkRow.HasNotes;
        }

        /// <summary>
        /// Sets the record's property whose column is fieldName from the cell (converted to its
        /// type); a value that does not convert is noted on the row.
        /// </summary>
        private static void SetField(string fieldName, TDTO phoneDTO, BulkRowData bulkRow)
        {
            PropertyInfo property = typeof(TDTO).GetProperties().FirstOrDefault(p =>
                string.Equals(p.GetCustomAttribute<Unique.Lib.NPoco.ColumnAttribute>()?.Name, fieldName, StringComparison.OrdinalIgnoreCase));
            if (property == null) return;
            Type type = Nullable.GetUnderlyingType(property.PropertyType) ?? property.PropertyType;
            try
            {
                property.SetValue(phoneDTO, type == typeof(Guid) ? Guid.Parse(bulkRow.CellValue) : Convert.ChangeType(bulkRow.CellValue, type));
            }
            catch (FormatException)
            {
                bulkRow.AddToNote(fieldName, "'" + bulkRow.CellValue + "' is not a valid value.");
            }
            catch (OverflowException)
            {
                bulkRow.AddToNote(fieldName, "'" + bulkRow.CellValue + "' is out of range.");
            }
        }

        /// <summary>
        /// Limits a search for matching import records to the project's records that are not
        /// imported yet and not marked with errors.
        /// </summary>
        protected static void AddStandardPendingRecordSearch(BulkUploadData data, ArgsBaseQueryInfo a)
        {
            a.SearchGroup.Items.Add(new Unique.Utilities.Search.Item(SchBase.FnBulkImportProjectGUID(), "=", data.Project.GUID, System.Data.DbType.Guid));
            a.SearchGroup.Items.Add(new Unique.Utilities.Search.Item(SchBase.FnImportStatus(), "<>", (byte)ImportStatus.Completed, System.Data.DbType.Byte));
            a.SearchGroup.Items.Add(new Unique.Utilities.Search.Item(SchBase.FnImportStatus(), "<>", (byte)BulkImportStatusEnum.Error, System.Data.DbType.Byte));
        }
    }
}
