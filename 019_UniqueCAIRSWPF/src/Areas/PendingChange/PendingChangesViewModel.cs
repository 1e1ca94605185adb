using System;
using System.Windows;
using Unique.Bindable;
using Unique.CoreBase.Root.Interfaces;
using Unique.DTO.Model;
using Unique.Framework.Logging.Data;
using Unique.Framework.Logging.Model;
using Unique.Utilities;
using Unique.DTO.Table.SystemDataChange;
using SyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.CAIRS.WPF.Areas.PendingChange
{
    /// <summary>
    /// The pending (local) changes of a record shown for syncing to the switch: the changes, the
    /// sync request they go with, the switch's run settings and the load state. The user applies
    /// (syncs now) or cancels the changes; SaveChanges then sends them with the request.
    /// </summary>
    public class PendingChangesViewModel : BasePropertyManager
    {

        public PendingChangesViewModel()
        {
            // Loading the view is not a change.
            DefaultTrackChangesValue = false;
        }

        /// <summary>
        /// Tells the loads of this view from those of an older one.
        /// </summary>
        public Guid PendingLoadKey { get; set; }

        public DTOStateWrapper<SyncRequest.DTOBasic> DTORequest { get; set; }

        public PendingRunSettings RunSetting { get; set; }

        /// <summary>
        /// True when the changes cover a whole import project rather than the records listed.
        /// </summary>
        public bool IsBulkChange { get; set; }

        public PendingChangesModel Data
        {
            get { return m_data; }
            set { SetPropertyField(ref m_data, value, "Data"); }
        }
        private PendingChangesModel m_data;

        public Exception LoadException
        {
            get { return m_loadException; }
            set
            {
                SetPropertyField(ref m_loadException, value, "LoadException");
                OnPropertyChanged("LoadExceptionVisibility", false);
            }
        }
        private Exception m_loadException;

        public Visibility LoadExceptionVisibility
        {
            get { return m_loadException == null ? Visibility.Collapsed : Visibility.Visible; }
        }

        public string StatusMessage
        {
            get { return m_statusMessage; }
            set { SetPropertyField(ref m_statusMessage, value, "StatusMessage"); }
        }
        private string m_statusMessage;

        public bool IsLoading { get; private set; }

        public Visibility LoadingVisibility
        {
            get { return IsLoading ? Visibility.Visible : Visibility.Collapsed; }
        }

        public Visibility DataVisibility
        {
            get { return IsLoading ? Visibility.Collapsed : Visibility.Visible; }
        }

        public void SetAsLoading()
        {
            SetVisibility(true);
            StatusMessage = "Loading...";
        }

        /// <summary>
        /// Shows the loading note (isLoading) or the changes.
        /// </summary>
        public void SetVisibility(bool isLoading)
        {
            IsLoading = isLoading;
            OnPropertyChanged("IsLoading", false);
            OnPropertyChanged("LoadingVisibility", false);
            OnPropertyChanged("DataVisibility", false);
        }

        public bool HasPendingChanges()
        {
            return (m_data?.FilteredRecordList?.Count ?? 0) > 0;
        }

        /// <summary>
        /// The changes still awaiting approval are ignored: they are not sent to the switch.
        /// </summary>
        public void CancelSyncChanges()
        {
            SetAwaitingChangesStatus(ChangeStatus.Ignored);
            if (RunSetting != null) RunSetting.ShouldSyncNow = false;
        }

        /// <summary>
        /// The changes still awaiting approval are approved and sent to the switch now.
        /// </summary>
        public void ApplySyncChanges()
        {
            SetAwaitingChangesStatus(ChangeStatus.Ready_to_Sync);
            if (RunSetting != null) RunSetting.ShouldSyncNow = true;
        }

        private void SetAwaitingChangesStatus(ChangeStatus newStatus)
        {
            if (m_data?.FilteredRecordList == null) return;
            foreach (PendingChangeRecordModel record in m_data.FilteredRecordList)
            {
                foreach (PendingChangeSetModel change in record.ChangeList)
                {
                    if (PendingChangeSetModel.IsAwaitingApproval(change.ChangeStatus)) change.ChangeStatus = newStatus;
                }
            }
        }

        /// <summary>
        /// A model state for the given action with the changes (and the statuses set on them), the
        /// request and the run settings.
        /// </summary>
        public ModelState CreateSaveModel(string actionKey)
        {
            ModelState modelState = new ModelState(actionKey);
            modelState.HashTable[PendingChangesModel.ModelStateKey] = m_data;
            PendingChangesUpdater.SetRequestInModelState(modelState, DTORequest);
            RunSetting?.SetInModelState(modelState);
            return modelState;
        }

        /// <summary>
        /// Sends the save model of the given action and takes back the request and changes the
        /// server answers with.
        /// </summary>
        public PendingChangesModel SaveChanges(string actionKey)
        {
            ModelState modelState = CreateSaveModel(actionKey);

            WinController.TransferControl(ref modelState);

            DTORequest = PendingChangesUpdater.GetRequestFromModelState(modelState) ?? DTORequest;
            Data = modelState.HashTable[PendingChangesModel.ModelStateKey] as PendingChangesModel ?? m_data;
            return m_data;
        }
    }

    /// <summary>
    /// A scheduled delete of a record from the switch: the sync request that deletes it and the
    /// load state.
    /// </summary>
    public class PendingDeleteViewModel : BasePropertyManager
    {
        public PendingDeleteViewModel()
        {
            DefaultTrackChangesValue = false;
        }

        public DTOStateWrapper<SyncRequest.DTOBasic> DTORequest { get; set; }

        /// <summary>
        /// The user's answer in the delete dialog (Okay: schedule the delete; Aborted: cancelled).
        /// </summary>
        public DeleteDialogResult Result { get; set; }

        /// <summary>
        /// True while a sync of the record runs on the server.
        /// </summary>
        public bool IsSyncRunning { get; set; }

        public bool IsLoading { get; private set; }

        public void SetAsLoading()
        {
            IsLoading = true;
            OnPropertyChanged("IsLoading", false);
        }

        /// <summary>
        /// Puts the delete request into the model state sent to schedule (or reset) the delete.
        /// </summary>
        public void UpdateDeleteModel(ModelState modelState)
        {
            PendingChangesUpdater.SetRequestInModelState(modelState, DTORequest);
        }
    }
}
