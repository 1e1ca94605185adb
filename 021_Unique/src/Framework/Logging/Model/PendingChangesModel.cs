using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Unique.DTO.Table.SystemDataChange;
using Unique.Framework.Logging.Data;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Utilities;
using ChangeDTO = Unique.DTO.Table.SystemDataChange.DTOBasic;
using ChangeDetailDTO = Unique.DTO.Table.SystemDataChangeDetail.DTOBasic;
using RecordReference = Unique.DTO.Table.SystemRecordReference.DTOBasic;
using UserDTO = Unique.DTO.Table.UserLookup.DTOBasic;

namespace Unique.Framework.Logging.Model
{
    /// <summary>
    /// The pending changes of a record and of the records linked to it (PendingChangesLoader fills
    /// it on the server; it travels in the model state under "Metadata_PendingChangeSet").
    /// </summary>
    [Serializable]
    public class PendingChangesModel
    {
        /// <summary>
        /// The model state key the loaded (and the to-be-saved) pending changes travel under.
        /// </summary>
        public const string ModelStateKey = "Metadata_PendingChangeSet";

        /// <summary>
        /// With p_initialize the record list is created empty; without it the model has no list
        /// until one is assigned.
        /// </summary>
        public PendingChangesModel(bool p_initialize)
        {
            ChangeSource = ChangeSource.User;
            if (p_initialize)
            {
                RecordList = new List<PendingChangeRecordModel>();
            }
        }

        /// <summary>
        /// Puts the changes into a model state under ModelStateKey (as the sync requests and the
        /// pending change saves send them).
        /// </summary>
        public void SetInModelState(ModelState modelState)
        {
            modelState.HashTable[ModelStateKey] = this;
        }

        public List<PendingChangeRecordModel> RecordList { get; set; }

        /// <summary>
        /// The source whose changes were loaded (User when the model state names none).
        /// </summary>
        public ChangeSource ChangeSource { get; set; }

        /// <summary>
        /// The one status loaded; null loads Pending, PartiallyProcessed and ProcessError.
        /// </summary>
        public ChangeStatus? ChangeStatusPreFilter { get; set; }

        /// <summary>
        /// The records that have at least one change, in load order.
        /// </summary>
        public List<PendingChangeRecordModel> FilteredRecordList
        {
            get
            {
                if (RecordList == null) return new List<PendingChangeRecordModel>();
                return RecordList.Where(r => r.ChangeList.Count > 0).ToList();
            }
        }

        public bool HasChild(Guid recordGuid)
        {
            return RecordList != null && RecordList.Any(r => r.DTO.GUID == recordGuid);
        }

        public void AddChild(PendingChangeRecordModel record)
        {
            if (RecordList == null) RecordList = new List<PendingChangeRecordModel>();
            record.Parent = this;
            RecordList.Add(record);
        }

        /// <summary>
        /// Hands each change (newest first), with its details and the user who made it, to the
        /// record it was made to. Changes of records not in the list are dropped.
        /// </summary>
        public void AddSupportingData(List<ChangeDTO> changes, List<ChangeDetailDTO> details, List<UserDTO> users)
        {
            if (RecordList == null) return;
            var records = new Dictionary<Guid, PendingChangeRecordModel>();
            foreach (var record in RecordList)
            {
                if (!records.ContainsKey(record.DTO.GUID)) records.Add(record.DTO.GUID, record);
            }
            var detailsByChange = (details ?? new List<ChangeDetailDTO>()).ToLookup(d => d.SystemDataChangeGUID);
            var usersByGuid = new Dictionary<Guid, UserDTO>();
            foreach (var user in users ?? new List<UserDTO>())
            {
                usersByGuid[user.GUID] = user;
            }

            foreach (var change in (changes ?? new List<ChangeDTO>()).OrderByDescending(c => c.ActivityDateTime))
            {
                PendingChangeRecordModel record;
                if (!records.TryGetValue(change.SystemRecordReferenceGUID, out record)) continue;
                if (record.ChangeList.Any(c => c.DTO.GUID == change.GUID)) continue;
                UserDTO user;
                usersByGuid.TryGetValue(change.UserGUID, out user);
                record.ChangeList.Add(new PendingChangeSetModel(change, detailsByChange[change.GUID].ToList(), user));
            }
        }

        /// <summary>
        /// Adds the records (and their changes) of another model that this one lacks. False when
        /// there is nothing to merge yet (the other model is not loaded).
        /// </summary>
        public bool Merge(PendingChangesModel other)
        {
            if (other == null || other.RecordList == null) return false;
            ChangeSource = other.ChangeSource;
            ChangeStatusPreFilter = other.ChangeStatusPreFilter;
            foreach (var record in other.RecordList)
            {
                if (HasChild(record.DTO.GUID)) continue;
                var copy = new PendingChangeRecordModel(record.DTO, record.IsSyncIncluded);
                copy.ChangeList.AddRange(record.ChangeList);
                AddChild(copy);
            }
            return true;
        }

        /// <summary>
        /// True when a loaded change still waits for approval (it is neither approved to sync nor
        /// synced nor ignored).
        /// </summary>
        public bool HasRecordsPendingApproval()
        {
            return FilteredRecordList.Any(r => r.ChangeList.Any(c => PendingChangeSetModel.IsAwaitingApproval(c.ChangeStatus)));
        }

        /// <summary>
        /// E.g. "2 records with 5 pending changes"; "No pending changes" when none is loaded.
        /// </summary>
        public string GetStatusText()
        {
            var records = FilteredRecordList;
            int changeCount = records.Sum(r => r.ChangeList.Count);
            if (changeCount == 0) return "No pending changes";
            return string.Format("{0} record{1} with {2} pending change{3}",
                records.Count, records.Count == 1 ? "" : "s", changeCount, changeCount == 1 ? "" : "s");
        }

        /// <summary>
        /// Loads the pending changes of the record (and its linked records) into the model state
        /// under ModelStateKey; the model state's "ChangeSource" and "ChangeStatus" entries filter them.
        /// </summary>
        public static void LoadIntoModel(Guid recordGuid, string tableName, ModelState p_modelState)
        {
            p_modelState.HashTable[ModelStateKey] = PendingChangesLoader.Load(recordGuid, tableName, p_modelState);
        }

        /// <summary>
        /// Stores the statuses set on the changes of the model in the model state (ModelStateKey):
        /// each change whose ChangeStatus differs from its stored one is updated. No model, no save.
        /// </summary>
        public static void SaveFromModelState(ModelState p_modelState, UserPrivileges p_user)
        {
            var model = p_modelState.HashTable[ModelStateKey] as PendingChangesModel;
            if (model == null || model.RecordList == null) return;
            var queries = new List<Sql>();
            foreach (var record in model.RecordList)
            {
                foreach (var change in record.ChangeList)
                {
                    if ((byte)change.ChangeStatus == change.DTO.ChangeStatus) continue;
                    queries.Add(Sql.Builder.Append("UPDATE SystemDataChange SET ChangeStatus = @0 WHERE GUID = @1",
                        (byte)change.ChangeStatus, change.DTO.GUID));
                }
            }
            if (queries.Count == 0) return;
            DatabaseCalls.ExecuteQueries(queries);
            foreach (var record in model.RecordList)
            {
                foreach (var change in record.ChangeList)
                {
                    change.DTO.ChangeStatus = (byte)change.ChangeStatus;
                }
            }
        }
    }

    /// <summary>
    /// One record with pending changes. IsSyncIncluded is true for a record the sync itself
    /// covers, false for one reached only through the root's change details.
    /// </summary>
    [Serializable]
    public class PendingChangeRecordModel : INotifyPropertyChanged
    {
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        public PendingChangeRecordModel(RecordReference dto, bool isSyncIncluded)
        {
            DTO = dto;
            IsSyncIncluded = isSyncIncluded;
            ChangeList = new List<PendingChangeSetModel>();
        }

        public RecordReference DTO { get; private set; }

        public bool IsSyncIncluded { get; private set; }

        /// <summary>
        /// The model whose RecordList holds this record.
        /// </summary>
        public PendingChangesModel Parent { get; set; }

        /// <summary>
        /// The record's changes, newest first.
        /// </summary>
        public List<PendingChangeSetModel> ChangeList { get; private set; }

        bool m_isExpanded;
        public bool IsExpanded
        {
            get { return m_isExpanded; }
            set
            {
                if (m_isExpanded == value) return;
                m_isExpanded = value;
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(IsExpanded)));
            }
        }
    }

    /// <summary>
    /// One change of a record: the change row, its field details and the user who made it.
    /// ChangeStatus starts as the stored status; setting it marks the change for
    /// PendingChangesModel.SaveFromModelState.
    /// </summary>
    [Serializable]
    public class PendingChangeSetModel
    {
        public PendingChangeSetModel(ChangeDTO dto, List<ChangeDetailDTO> detailList, UserDTO user)
        {
            DTO = dto;
            DetailList = detailList ?? new List<ChangeDetailDTO>();
            User = user;
            ChangeStatus = (ChangeStatus)dto.ChangeStatus;
        }

        public ChangeDTO DTO { get; private set; }

        public List<ChangeDetailDTO> DetailList { get; private set; }

        /// <summary>
        /// Null when the user is not in UserLookup.
        /// </summary>
        public UserDTO User { get; private set; }

        public ChangeStatus ChangeStatus { get; set; }

        /// <summary>
        /// Approved to sync, synced, ignored or marked for deletion are not awaiting approval.
        /// </summary>
        public static bool IsAwaitingApproval(ChangeStatus status)
        {
            switch (status)
            {
                case ChangeStatus.Ready_to_Sync:
                case ChangeStatus.Updated_In_Sync:
                case ChangeStatus.Ignored:
                case ChangeStatus.Delete:
                    return false;
                default:
                    return true;
            }
        }
    }
}
