using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.CAIRS.Common.SysSettings.ValueHelper;
using Unique.DTO.Model;
using Unique.Utilities;
using AssignmentDTO = Unique.DTO.Table.Assignment.DTOBasic;
using AssignmentSchema = Unique.DTO.Table.Assignment.SchemaDef;

namespace Unique.Framework.Connectivity.Model
{
    /// <summary>
    /// The connectivity records of one item (the record whose key RecordGuid stands in the
    /// Assignment column AssignmentFieldName): the loaded and started records (ItemList), the one
    /// being edited (SelectedItem), the saved ones the user removed (DeletedList), the blank
    /// Connectivity insert state new records start from (NewRecordModel, serialized) and, for
    /// standard sets and directories, the "Connectivity for Standard Sets" setting.
    /// </summary>
    [Serializable]
    public class MultipleConnectivityModel
    {
        [field: NonSerialized]
        public event EventHandler<SelectedItemChangedEventArgs> SelectedItemChanged;

        [field: NonSerialized]
        public event EventHandler AfterStartNew;

        private SingleConnectivityModel m_selectedItem;

        public MultipleConnectivityModel()
        {
            ItemList = new ObservableCollection<SingleConnectivityModel>();
            DeletedList = new List<SingleConnectivityModel>();
        }

        public ObservableCollection<SingleConnectivityModel> ItemList { get; set; }

        public List<SingleConnectivityModel> DeletedList { get; set; }

        /// <summary>The Assignment column that holds the item's key (e.g. "StandardDirectoryGUID"; "GUID": the item is the assignment).</summary>
        public string AssignmentFieldName { get; set; }

        /// <summary>The key of the item the connectivity belongs to.</summary>
        public Guid RecordGuid { get; set; }

        /// <summary>The serialized "Connectivity.INSERT.BEGIN" state each new record starts from.</summary>
        public byte[] NewRecordModel { get; set; }

        /// <summary>The standard set connectivity setting (Nothing unless the item is a standard set or directory).</summary>
        public ConnectivityForStandardSets StandardSetting { get; set; }

        /// <summary>
        /// The record being edited. Setting it raises SelectedItemChanged after the change; a
        /// handler that cancels puts the old record back.
        /// </summary>
        public SingleConnectivityModel SelectedItem
        {
            get { return m_selectedItem; }
            set
            {
                if (ReferenceEquals(m_selectedItem, value)) return;
                SingleConnectivityModel old = m_selectedItem;
                m_selectedItem = value;
                var handler = SelectedItemChanged;
                if (handler == null) return;
                var args = new SelectedItemChangedEventArgs(old, value);
                handler(this, args);
                if (args.Cancel) m_selectedItem = old;
            }
        }

        #region assignment types

        /// <summary>
        /// Connectivity may not be put on a standard set while the setting keeps it on directory
        /// numbers only, nor on a directory number while it keeps it on sets only.
        /// </summary>
        public static bool IsAssignmentTypeForbidden(ConfiguredItemAssignment assignment)
        {
            if (assignment == null) return false;
            return IsAssignmentTypeForbidden(assignment.AssignmentFieldName, null);
        }

        /// <summary>The rule above for this model's own item.</summary>
        public bool IsAssignmentTypeForbidden()
        {
            return IsAssignmentTypeForbidden(AssignmentFieldName, StandardSetting);
        }

        private static bool IsStandardSetField(string fieldName)
        {
            return string.Equals(fieldName, AssignmentSchema.FdStandardSetGUID, StringComparison.OrdinalIgnoreCase);
        }

        private static bool IsStandardDirectoryField(string fieldName)
        {
            return string.Equals(fieldName, AssignmentSchema.FdStandardDirectoryGUID, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>True for the assignment columns the standard set setting governs.</summary>
        public static bool IsStandardAssignmentField(string fieldName)
        {
            return IsStandardSetField(fieldName) || IsStandardDirectoryField(fieldName);
        }

        private static bool IsAssignmentTypeForbidden(string fieldName, ConnectivityForStandardSets setting)
        {
            if (!IsStandardAssignmentField(fieldName)) return false;
            setting = setting ?? new ConnectivityForStandardSets();
            if (IsStandardSetField(fieldName)) return !setting.AllowForSets();
            return !setting.AllowForDirectory();
        }

        /// <summary>Drops the unsaved records whose assignment type is forbidden.</summary>
        public void RemoveForbiddenNewRecords()
        {
            if (!IsAssignmentTypeForbidden()) return;
            foreach (SingleConnectivityModel item in ItemList.Where(i => i.IsNew).ToList())
            {
                if (ReferenceEquals(item, m_selectedItem)) m_selectedItem = null;
                ItemList.Remove(item);
            }
        }

        #endregion

        #region new records

        /// <summary>Starts a new record on the model's own item.</summary>
        public SingleConnectivityModel StartNew()
        {
            if (IsAssignmentTypeForbidden())
            {
                throw new UniqueException("The connectivity setting for standard sets does not allow connectivity on this item.");
            }
            return StartNew(AssignmentFieldName, RecordGuid);
        }

        /// <summary>Starts a new record on another item (e.g. one directory number of a standard set).</summary>
        public SingleConnectivityModel StartNew(ConfiguredItemAssignment assignment)
        {
            if (assignment == null) return StartNew();
            if (IsAssignmentTypeForbidden(assignment.AssignmentFieldName, StandardSetting))
            {
                throw new UniqueException("The connectivity setting for standard sets does not allow connectivity on " + assignment.Caption + ".");
            }
            return StartNew(assignment.AssignmentFieldName, assignment.RecordGuid);
        }

        private SingleConnectivityModel StartNew(string fieldName, Guid recordGuid)
        {
            var wrapper = new DTOStateWrapper<AssignmentDTO>();
            wrapper.StartNew(false);
            SetAssignmentField(wrapper.DTO, fieldName, recordGuid);
            wrapper.DTO.ConnectionSequence = ItemList.Count == 0 ? 1 : ItemList.Max(i => i.AssignmentWrapper?.DTO?.ConnectionSequence ?? 0) + 1;

            var item = new SingleConnectivityModel { AssignmentWrapper = wrapper, HasChanges = true };
            if (NewRecordModel != null)
            {
                item.ModelDetail = new Serialize().DeserializeModelState(NewRecordModel);
                item.ModelDetail.HashTable["AssignmentGUID"] = wrapper.DTO.GUID;
            }
            item.BuildNetworkFromModelDetail();

            ItemList.Add(item);
            SelectedItem = item;
            AfterStartNew?.Invoke(this, EventArgs.Empty);
            return item;
        }

        /// <summary>Puts the item's key into the assignment column named fieldName ("GUID": the key is the assignment's own).</summary>
        private static void SetAssignmentField(AssignmentDTO dto, string fieldName, Guid recordGuid)
        {
            if (string.IsNullOrEmpty(fieldName) || recordGuid == Guid.Empty) return;
            if (string.Equals(fieldName, AssignmentSchema.FdGUID, StringComparison.OrdinalIgnoreCase))
            {
                dto.GUID = recordGuid;
                return;
            }
            var prop = typeof(AssignmentDTO).GetProperties()
                .FirstOrDefault(p => string.Equals(p.Name, fieldName, StringComparison.OrdinalIgnoreCase) && p.PropertyType == typeof(Guid?));
            if (prop == null)
            {
                throw new UniqueException("Connectivity cannot be assigned through the field " + fieldName + ".");
            }
            prop.SetValue(dto, (Guid?)recordGuid);
        }

        #endregion

        #region editing

        /// <summary>Removes a record from the list; a saved one goes to DeletedList so the save removes its assignment.</summary>
        public void Delete(SingleConnectivityModel item)
        {
            if (item == null || !ItemList.Contains(item)) return;
            bool wasSelected = ReferenceEquals(item, m_selectedItem);
            ItemList.Remove(item);
            if (!item.IsNew) DeletedList.Add(item);
            if (wasSelected) SelectedItem = ItemList.FirstOrDefault();
        }

        /// <summary>Refreshes the list text of every record.</summary>
        public void UpdateConnectionText()
        {
            foreach (SingleConnectivityModel item in ItemList)
            {
                item.UpdateConnectionText();
            }
        }

        /// <summary>A saved record was removed, or a record (not skipped) has changes.</summary>
        public bool HasChanges
        {
            get
            {
                return DeletedList.Count > 0 || ItemList.Any(i => !i.SkipChanges && i.HasAnyChanges);
            }
        }

        /// <summary>
        /// What a save sends (Connectivity.UPDATE's CustomDTOValue): the changed records that are
        /// not skipped, each with its ModelDetail, and the removed saved records.
        /// </summary>
        public MultipleConnectivityModel GetChanges()
        {
            var changes = new MultipleConnectivityModel
            {
                AssignmentFieldName = AssignmentFieldName,
                RecordGuid = RecordGuid,
                StandardSetting = StandardSetting,
            };
            foreach (SingleConnectivityModel item in ItemList)
            {
                if (item.SkipChanges || !item.HasAnyChanges || item.ModelDetail == null) continue;
                changes.ItemList.Add(item);
            }
            changes.DeletedList.AddRange(DeletedList);
            return changes;
        }

        /// <summary>The save went through: the records' changes are accepted and the removed records forgotten.</summary>
        public void AcceptChanges()
        {
            foreach (SingleConnectivityModel item in ItemList)
            {
                if (!item.SkipChanges) item.AcceptChanges();
            }
            DeletedList.Clear();
        }

        #endregion
    }
}
