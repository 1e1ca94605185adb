using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using static Unique.Framework.BulkImport.RecordType.BulkUploadManager;
using ImportStatus = Unique.DTO.Table.BulkImportFile.ImportStatus;

namespace Unique.Framework.BulkImport.RecordType
{
    /// <summary>
    /// Saves the rows of a bulk upload of phones for one kind of switch as records of its import
    /// table (TDTO): each mapped cell goes to the field of its column (the subclass handles its own
    /// fields in UpdateCustomField), the subclass checks the row (BeforeSaveRow), and the row
    /// updates the pending import record it matches (TryLoadMatchingImport) or is added.
    /// </summary>
    abstract class BulkUploadSaveManagerBySwitch<TDTO, TSchema>
        where TDTO : class, IDTOBase, Unique.DTO.IDTOBulkImportPhone, new()
        where TSchema : Unique.CAIRS.Common.Schema.Interfaces.IBulkImportRecordBase, new()
    {
        protected static readonly TSchema Sch = new TSchema();
        protected static readonly TSchema SchBase = Sch;

        protected UserPrivileges UserPrivileges { get; private set; }

        protected BulkUploadSaveManagerBySwitch(UserPrivileges p_userPrivileges)
        {
            UserPrivileges = p_userPrivileges;
        }

        protected abstract void UpdateCustomField(BulkImportAssociationViewModel assocItem, TDTO phoneDTO, BulkRowData bulkRow);

        protected virtual void BeforeSaveRow(TDTO phoneDTO, BulkUploadData data, BulkRowData bulkRow)
        {
        }

        protected abstract TDTO TryLoadMatchingImport(BulkUploadData data, TDTO newRecord);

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
        /// Sets the record's property whose column is fieldName from the cell (converted to its
        /// type; an empty cell leaves it unset); a value that does not convert is noted on the row.
        /// </summary>
        private static void SetField(string fieldName, TDTO phoneDTO, BulkRowData bulkRow)
        {
            PropertyInfo property = typeof(TDTO).GetProperties().FirstOrDefault(p =>
                string.Equals(p.GetCustomAttribute<Unique.Lib.NPoco.ColumnAttribute>()?.Name, fieldName, StringComparison.OrdinalIgnoreCase));
            if (property == null || string.IsNullOrEmpty(bulkRow.CellValue)) return;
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

        /// <summary>The address's hexadecimal digits in capitals, without separators ("00:11:22:aa:bb:cc" gives "001122AABBCC").</summary>
        protected static string CleanMacAddress(string macAddress)
        {
            return new string((macAddress ?? string.Empty).Where(Uri.IsHexDigit).ToArray()).ToUpperInvariant();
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
