/*
 * Backs a WPF editor for one standard set device record. It holds the primary set data, the device
 * detail model, the paged button list, the device feature set, and the sync schedule with its
 * pending changes, and raises property notifications through BasePropertyManager. Loading arrives
 * in stages: AfterPrimaryDataLoaded stores the primary ModelState and rebuilds the buttons,
 * SetTypeData merges set-type buttons into that list, and AfterLoadSetDetail installs the detail,
 * the features and the pending changes. Template create, update and delete gather a
 * StandardSetModel and send it asynchronously, while SaveChanges sends it synchronously. Applying
 * a template waits in m_PendingTemplate until detail, set type and feature pick list are all
 * loaded, then pushes template values into the edit controls field by field.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using Newtonsoft.Json;
using Unique.CAIRS.WPF.Areas.PendingChange;
using Unique.CAIRS.WPF.Element.Form;
using Unique.CAIRS.WPF.Util;
using Unique.Bindable;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Transfer;
using Unique.CoreBase.Exceptions;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.Interfaces;
using Unique.DTO.Model;
using Unique.DTO.Table;
using Unique.DTO.Table.CiscoCertificationAuthorityProxyFunctionInformationGroup;
using Unique.DTO.Table.CiscoCtiRoutePoint;
using Unique.DTO.Table.CiscoDeviceInformationGroup;
using Unique.DTO.Table.CiscoDoNotDisturbGroup;
using Unique.DTO.Table.CiscoMlppAndConfidentialAccessLevelInformationGroup;
using Unique.DTO.Table.CiscoPhone;
using Unique.DTO.Table.CiscoProductSpecificConfigurationLayoutGroup;
using Unique.DTO.Table.CiscoProtocolSpecificInformationGroup;
using Unique.DTO.Table.CALTETIXDevice;
using Unique.DTO.Table.CALTETIXStation;
using Unique.DTO.Table.StandardSetTemplateCiscoCtiPhone;
using Unique.DTO.Table.StandardSetTemplateCiscoPhone;
using Unique.DTO.Table.StandardSetTemplateCALTETIXDevice;
using Unique.DTO.Table.StandardSetTemplateCALTETIXStation;
using Unique.DTO.Table.StandardSetDevice;
using Unique.CoreBase.DTO.Transfer;
using Unique.CAIRS.WPF.Element.Form;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneDoNotDisturbGroup;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup;
using Unique.DTO.Table.Switch;
using Unique.Framework.Logging.Data;
using Unique.Framework.Logging.Model;
using Unique.Framework.MetaAssoc.Client;
using Unique.Framework.StandardDirectory.Model;
using Unique.Model;
using Unique.Model.OptionSet;
using Unique.Utilities;
using Unique.CAIRS.WPF.Areas.Switch;
using Unique.Framework.Generic;
using CALTETIXDevice = Unique.DTO.Table.CALTETIXDevice;
using CALTETIXStation = Unique.DTO.Table.CALTETIXStation;
using CiscoCertificationAuthorityProxyFunctionInformationGroup = Unique.DTO.Table.CiscoCertificationAuthorityProxyFunctionInformationGroup;
using CiscoCtiRoutePoint = Unique.DTO.Table.CiscoCtiRoutePoint;
using CiscoDeviceInformationGroup = Unique.DTO.Table.CiscoDeviceInformationGroup;
using CiscoDoNotDisturbGroup = Unique.DTO.Table.CiscoDoNotDisturbGroup;
using CiscoMlppAndConfidentialAccessLevelInformationGroup = Unique.DTO.Table.CiscoMlppAndConfidentialAccessLevelInformationGroup;
using CiscoPhone = Unique.DTO.Table.CiscoPhone;
using CiscoProductSpecificConfigurationLayoutGroup = Unique.DTO.Table.CiscoProductSpecificConfigurationLayoutGroup;
using CiscoProtocolSpecificInformationGroup = Unique.DTO.Table.CiscoProtocolSpecificInformationGroup;
using StandardSetDevice = Unique.DTO.Table.StandardSetDevice;
using StandardSetTemplateCALTETIXDevice = Unique.DTO.Table.StandardSetTemplateCALTETIXDevice;
using StandardSetTemplateCALTETIXStation = Unique.DTO.Table.StandardSetTemplateCALTETIXStation;
using StandardSetTemplateCiscoCtiPhone = Unique.DTO.Table.StandardSetTemplateCiscoCtiPhone;
using StandardSetTemplateCiscoPhone = Unique.DTO.Table.StandardSetTemplateCiscoPhone;
using StandardSetTemplateCiscoPhoneCertificationAuthorityProxy = Unique.DTO.Table.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy;
using StandardSetTemplateCiscoPhoneDeviceInformationGroup = Unique.DTO.Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup;
using StandardSetTemplateCiscoPhoneDoNotDisturbGroup = Unique.DTO.Table.StandardSetTemplateCiscoPhoneDoNotDisturbGroup;
using StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel = Unique.DTO.Table.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel;
using StandardSetTemplateCiscoPhoneProductSpecificConfiguration = Unique.DTO.Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration;
using StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup = Unique.DTO.Table.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup;
using SwitchSyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// The two static client caches are shared by every instance, so templates and feature pick
    /// lists loaded for one editor are reused by the others. Instance state is rebuilt piecemeal as
    /// each load completes, and most members read the primary DataSet through GetSetDTO, which
    /// throws until primary data is present.
    /// </summary>
    public class StandardSetViewModel : BasePropertyManager
    {
        /// <summary>
        /// Builds the status line from up to three parts in fixed order: sync failure text,
        /// schedule text, then the pending-change summary, joined with " | " and with empty parts
        /// skipped. For example, an empty failure message, schedule text "A" and pending text "B"
        /// give "A | B". Schedule is read without a null check, so it must not be null;
        /// PendingChanges may be null.
        /// </summary>
        public string GetStatusText()
        {
            string statusText = string.Empty;

            if (!string.IsNullOrEmpty(SyncFailureMessage))
            {
                statusText = CombineStrings(statusText, SyncFailureMessage, " | ");
            }

            string scheduleMessage = Schedule.ScheduleText;
            if (!string.IsNullOrEmpty(scheduleMessage))
            {
                statusText = CombineStrings(statusText, scheduleMessage, " | ");
            }

            string cairsPendingMsg = PendingChanges?.GetStatusText();
            if (!string.IsNullOrEmpty(cairsPendingMsg))
            {
                statusText = CombineStrings(statusText, cairsPendingMsg, " | ");
            }

            return statusText;
        }

        /// <summary>
        /// If either side is null or empty the other side is returned unchanged, so no stray
        /// delimiter appears. For example, ("", "X", " | ") gives "X" and ("X", "Y", " | ") gives
        /// "X | Y".
        /// </summary>
        private string CombineStrings(string original, string append, string delimiter)
        {
            if (string.IsNullOrEmpty(original)) return append;
            if (string.IsNullOrEmpty(append)) return original;
            return original + delimiter + append;
        }

        #region HasChanges
        /// <summary>
        /// Reports a change when the base flag, the device feature set or any button reports one,
        /// checked in that order with an early return. The setter only writes the base flag, so
        /// setting false does not clear changes held in the features or buttons, and the getter can
        /// still return true afterwards.
        /// </summary>
        public override bool HasChanges
        {
            get
            {
                if (base.HasChanges) return true;
                if (SetDeviceFeatures?.HasChanges == true) return true;
                if (ButtonList != null)
                {
                    foreach (var o in ButtonList)
                    {
                        if (o.HasChanges) return true;
                    }
                }
                return false;
            }
            set => base.HasChanges = value;
        }
        #endregion

        #region Constructor

        /// <summary>
        /// Runs once per process before the first instance, so all view models see the same caches.
        /// </summary>
        static StandardSetViewModel()
        {
            m_featureCache = new FeaturePickListClientCache();
            m_templateCache = new SetTemplateClientCache();
        }
        /// <summary>
        /// ResetData gives Schedule and ActiveButton non-null starting objects, which GetStatusText
        /// and the sync methods depend on. The zoom is written to the field rather than the
        /// property, so ZoomLevelChanged is not raised during construction.
        /// </summary>
        public StandardSetViewModel()
        {
            DefaultTrackChangesValue = false;
            ResetData();
            m_ZoomLevel = 100;
        }
        #endregion

        #region Schedule
        /// <summary>
        /// Starts as a new model from ResetData and is replaced when the primary data carries a
        /// "SwitchSyncRequest" entry. Several methods dereference it directly, so assigning null
        /// breaks status text, saving and the sync actions.
        /// </summary>
        public SyncScheduleModel Schedule { get; set; }


        #endregion

        #region PendingDelete

        /// <summary>
        /// Returns a new model already in its loading state; nothing else is filled in by this
        /// method.
        /// </summary>
        public PendingDeleteViewModel GetPendingDelete()
        {
            PendingDeleteViewModel viewModel = new PendingDeleteViewModel();
            viewModel.SetAsLoading();
            return viewModel;
        }

        #endregion
        #region PendingChanges
        /// <summary>
        /// The pending-changes view model most recently handed out. While it is null, async
        /// run-settings completions and refreshes of pending data are ignored (see
        /// PendingLoadStale). ShouldShowSyncForm may also create one solely to hold RunSetting.
        /// </summary>
        private PendingChangesViewModel m_PendingLoading;

        /// <summary>
        /// Clearing the field first means a run-settings completion from an earlier request is
        /// discarded, as is one that arrives before the new model is stored at the end of this
        /// method. Each call gets a new PendingLoadKey. The request reuses the schedule's change
        /// DTO when there is one; otherwise it builds a request for this record, filling the record
        /// GUID, switch GUID and table name after history tracking has been turned on.
        /// </summary>
        public PendingChangesViewModel GetPendingChanges()
        {
            m_PendingLoading = null;

            PendingChangesViewModel viewModel = new PendingChangesViewModel();
            viewModel.PendingLoadKey = Guid.NewGuid();
            viewModel.SetAsLoading();

            viewModel.DTORequest = Schedule?.ChangeDTO;
            if (viewModel.DTORequest == null)
            {
                StandardSetDevice.DTOBasic setDTO = GetSetDTO();
                viewModel.DTORequest = new DTOStateWrapper<SwitchSyncRequest.DTOBasic>();
                DTOStateWrapper<SwitchSyncRequest.DTOBasic> requestWrapper = viewModel.DTORequest;
                requestWrapper.StartNew(true);
                requestWrapper.TurnOnHistoryTracking();

                requestWrapper.DTO.SyncRecordGUID = setDTO.GUID;
                requestWrapper.DTO.SwitchGUID = setDTO.SwitchGUID;
                requestWrapper.DTO.SyncRecordTable = "StandardSetDevice";
            }

            LoadPendingSyncRuntime(true);
            // A false result means the pending data could not yet be merged. The informational
            // "Loading..." exception then marks the view as loading until AfterLoadSetDetail
            // merges again through UpdateActivePendingChangesIfNeeded, or until the run-settings
            // completion overwrites LoadException.
            bool loaded = GetPendingChanges_LoadChanges(viewModel);
            if (!loaded)
            {
                viewModel.LoadException = new InformationMessageException("Loading...");
            }

            m_PendingLoading = viewModel;
            return viewModel;
        }
        /// <summary>
        /// Merges the current PendingChanges into a fresh model, and Merge's result decides
        /// everything that follows. On success the model is attached, any error is cleared, and the
        /// status message is empty, or the "no changes" text when a filtered record list exists but
        /// HasPendingChanges is false. When the merge does not complete, only the status message
        /// changes to "Loading", and the view model's existing Data is left as it was.
        /// </summary>
        private bool GetPendingChanges_LoadChanges(PendingChangesViewModel returnModel)
        {
            PendingChangesModel cairsChanges = new PendingChangesModel(true);
            bool loadCompleted = true;

            loadCompleted = cairsChanges.Merge(PendingChanges);

            if (loadCompleted)
            {
                returnModel.Data = cairsChanges;
                returnModel.LoadException = null;
                returnModel.SetVisibility(false);

                returnModel.StatusMessage = "";
                // A null list leaves the status message empty rather than showing the "no changes"
                // text.
                List<PendingChangeRecordModel> gridData = returnModel?.Data?.FilteredRecordList;
                if (gridData != null)
                {
                    if (!returnModel.HasPendingChanges())
                    {
                        returnModel.StatusMessage = "There are no changes currently loaded from CAIRS.  Changes from the switch can still be synced.";
                    }
                }
            }
            else
            {
                returnModel.StatusMessage = "Loading";
            }

            return loadCompleted;
        }

        /// <summary>
        /// The local variable holds the whole set DTO, and only its SwitchGUID is passed on.
        /// GetSetDTO throws when no primary set record is loaded, so this needs primary data first.
        /// The async flag is passed through to PendingRunSettingsLoader.
        /// </summary>
        private void LoadPendingSyncRuntime(bool p_loadAsync)
        {
            var switchGuid = GetSetDTO();
            PendingRunSettingsLoader.Load(this, p_loadAsync, switchGuid.SwitchGUID, LoadPendingSyncRuntimeAsyncComplete);
        }

        /// <summary>
        /// Treats a missing active view model as stale, which is the state after GetPendingChanges
        /// begins and before it finishes.
        /// </summary>
        private bool PendingLoadStale()
        {
            if (m_PendingLoading == null) return true;
            return false;
        }
        /// <summary>
        /// Writes the run settings into whichever view model is active when the callback fires.
        /// Assigning e.Exception also replaces the "Loading..." placeholder, so a successful load
        /// clears it.
        /// </summary>
        private void LoadPendingSyncRuntimeAsyncComplete(object sender, ModelState e)
        {
            if (PendingLoadStale()) return;
            PendingRunSettings settings = PendingRunSettings.NewFromModelState(e);
            m_PendingLoading.RunSetting = settings;
            m_PendingLoading.LoadException = e.Exception;
        }
        #endregion

        #region ZoomLevel
        public event EventHandler<EventArgs> ZoomLevelChanged;
        private double m_ZoomLevel;
        /// <summary>
        /// The event fires only when SetPropertyField reports that the value actually changed;
        /// setting 100 while already at 100 raises nothing.
        /// </summary>
        public double ZoomLevel
        {
            get { return m_ZoomLevel; }
            set
            {
                if (SetPropertyField(ref m_ZoomLevel, value, "ZoomLevel"))
                {
                    ZoomLevelChanged?.Invoke(this, EventArgs.Empty);
                }
            }
        }
        #endregion

        #region SetTypeData
        /// <summary>
        /// The setter has no equality check, so every assignment, including null from ResetData,
        /// re-runs the non-initial button refresh. That refresh first copies this model's exception
        /// into ButtonException, so null clears any earlier button error.
        /// </summary>
        public ModelState SetTypeData
        {
            get { return m_setTypeData; }
            set
            {
                m_setTypeData = value;
                RefreshButtonInformation(false);
            }
        }
        private ModelState m_setTypeData;
        #endregion

        #region Save Template
        /// <summary>
        /// Runs the permission check, then gathers and validates (which prompts for a name), and
        /// only then sends the insert asynchronously. Any early return sends nothing.
        /// SetTemplateActionComplete handles the reply.
        /// </summary>
        public void SetTemplateCreate()
        {
            ModelState modelState = new ModelState("StandardSetTemplate.INSERT");
            if (!this.PermissionCheck(modelState.ActionKey)) return;
            if (!GatherTemplateData(modelState, SetSaveOption.NewTemplate)) return;

            DoTransferAsync(ref modelState, SetTemplateActionComplete, "Creating Set Template...");
        }
        private bool PermissionCheck(string actionKey)
        {
            return WinController.VerifyActionAllowed(actionKey, true);
        }

        public event EventHandler<AfterTemplateActionEventArgs> AfterSetTemplateAction;
        /// <summary>
        /// A reply carrying an exception is ignored here. Otherwise the template is rebuilt from
        /// the reply, subscribers are notified, and then the shared cache is updated. An exception
        /// thrown by a subscriber therefore skips the cache update and is reported in a message
        /// box.
        /// </summary>
        private void SetTemplateActionComplete(object sender, ModelState e)
        {
            try
            {
                if (e.Exception != null) return;
                AfterTemplateActionEventArgs args = new AfterTemplateActionEventArgs();
                args.RelatedModelState = e;
                args.Template = SetTemplateModel.FromModelState(e);
                AfterSetTemplateAction?.Invoke(sender, args);

                m_templateCache.UpdateTemplateInCache(e, this);
            }
            catch (Exception error)
            {
                MessageBox.Show("Failed to update template: " + error.ToString());
            }
        }
        /// <summary>
        /// Gathers with UpdateTemplate so that validation requires an existing template GUID. The
        /// confirmation dialog comes after gathering, so validation messages appear before the user
        /// is asked, and anything other than OK cancels.
        /// </summary>
        public void SetTemplateDelete()
        {
            ModelState modelState = new ModelState("StandardSetTemplate.DELETE");
            if (!this.PermissionCheck(modelState.ActionKey)) return;
            if (!GatherTemplateData(modelState, SetSaveOption.UpdateTemplate)) return;

            MessageBoxResult msgResult = MessageBox.Show("This action will remove the selected template from all existing sets!!!  Proceed with delete?", "Delete Confirmation", MessageBoxButton.OKCancel, MessageBoxImage.Exclamation);
            if (msgResult != MessageBoxResult.OK) return;

            DoTransferAsync(ref modelState, SetTemplateActionComplete, "Deleting Set Template...");
        }
        /// <summary>
        /// Same sequence as delete without a confirmation; UpdateTemplate validation stops silently
        /// only for options that do not show the "nothing to update" message.
        /// </summary>
        public void SetTemplateUpdate()
        {
            ModelState modelState = new ModelState("StandardSetTemplate.UPDATE");
            if (!this.PermissionCheck(modelState.ActionKey)) return;
            if (!GatherTemplateData(modelState, SetSaveOption.UpdateTemplate)) return;

            DoTransferAsync(ref modelState, SetTemplateActionComplete, "Updating Set Template...");
        }
        /// <summary>
        /// Edits still open in the primary editor and the detail editor are committed first so the
        /// model reads current values. PrimarySetEditor is dereferenced unconditionally, whereas
        /// the detail editor is optional. Only NewTemplate asks for a name. Cancelling returns
        /// false with nothing sent, and the name text is stored as entered, without further checks
        /// here.
        /// </summary>
        internal bool GatherTemplateData(ModelState p_modelState, SetSaveOption saveOption)
        {
            PrimarySetEditor.CommitPendingChanges();
            DetailEditControl?.CommitPendingChanges();

            StandardSetModel standardModel = GetStandardSetModel(saveOption);
            if (!ValidateSetModel(standardModel, saveOption)) return false;

            p_modelState.HashTable["StandardSetModel"] = standardModel;
            if (saveOption == SetSaveOption.NewTemplate)
            {
                InputViewModel editModel = InputWindow.ShowInput("Please enter a name for the template that is not already in use for the current switch type.", "Template Name", "");
                if (editModel.IsCancelled) return false;
                p_modelState.HashTable["Set_Template_Name"] = editModel.UserInput;
            }
            return true;
        }

        /// <summary>
        /// Assembles everything a save or template action needs from the live view-model state. The
        /// switch DTO may be null when the detail is not loaded or does not match the selected
        /// switch. The schedule is attached only for SaveDevice and only when it reports changes.
        /// ButtonList must be non-null, because GetButtonData reads its Count.
        /// </summary>
        public StandardSetModel GetStandardSetModel(SetSaveOption saveOption)
        {
            StandardSetModel standardModel = new StandardSetModel();
            standardModel.Initialize(GetStandardSetDataTable(), true);
            standardModel.SwitchDTO = TryGetSwitchDTO();
            standardModel.ButtonList = GetButtonData(saveOption);
            standardModel.DeviceDetailModel = DeviceDetailModel;
            if (saveOption == SetSaveOption.SaveDevice)
            {
                if (Schedule.HasChanges)
                {
                    standardModel.Schedule = Schedule;
                }
            }

            // Substitutes an empty ModelState when no detail has loaded, so the feature JSON below
            // always has a HashTable to go into.
            if (standardModel.DeviceDetailModel == null)
            {
                standardModel.DeviceDetailModel = new ModelState(string.Empty);
            }

            if (SetDeviceFeatures != null)
            {
                // Stored as JSON under "StandardFeature", the same key AfterLoadSetDetail
                // deserializes, so what is saved can be read back the same way.
                standardModel.DeviceDetailModel.HashTable["StandardFeature"] = JsonConvert.SerializeObject(SetDeviceFeatures);
            }

            return standardModel;
        }

        /// <summary>
        /// Checks run in order, and the first failure shows its message and returns false.
        /// RequireSetTemplate is asked twice: first whether a template is needed, then whether its
        /// absence deserves a message. For example, UpdateTemplate with no template GUID gives
        /// true, then true, so the "Nothing to update" message is shown. LoadTemplate with no
        /// template gives true, then false, and returns false silently.
        /// </summary>
        private bool ValidateSetModel(StandardSetModel standardModel, SetSaveOption saveOption)
        {
            if (standardModel.DTO.SwitchGUID == Guid.Empty)
            {
                MessageBox.Show("Please select a switch before proceeding.", "Switch Required");
                return false;
            }
            if (standardModel.DTO.SetTypeGUID == Guid.Empty)
            {
                if (RequireSetType(saveOption))
                {
                    MessageBox.Show("Please select a set type before saving.", "Set Type Required");
                    return false;
                }
            }
            if (RequireSetTemplate(saveOption, false) == true)
            {
                if ((standardModel.DTO.StandardSetTemplateGUID ?? Guid.Empty) == Guid.Empty)
                {
                    if (RequireSetTemplate(saveOption, true) == true)
                    {
                        MessageBox.Show("There is no template associated with this set.  Nothing to update.");
                    }

                    return false;
                }
            }
            if (RequireDirectoryNumber(standardModel, saveOption))
            {
                if (!standardModel.HasDirectory())
                {
                    MessageBox.Show("Please select a directory number before saving.", "Directory Number Required");
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Only a new record being saved as a device must have a directory number; template actions
        /// and updates of existing records skip the check.
        /// </summary>
        private bool RequireDirectoryNumber(StandardSetModel standardModel, SetSaveOption saveOption)
        {
            if (!standardModel.IsNew) return false;
            if (saveOption != SetSaveOption.SaveDevice) return false;
            return true;
        }
        /// <summary>
        /// True for NewTemplate and SaveDevice, so those two need a set type and the other two
        /// options accept an empty one.
        /// </summary>
        private bool RequireSetType(SetSaveOption saveOption)
        {
            if (saveOption == SetSaveOption.UpdateTemplate) return false;
            if (saveOption == SetSaveOption.LoadTemplate) return false;
            return true;
        }
        /// <summary>
        /// Gives true for UpdateTemplate in both modes, and for LoadTemplate only when
        /// forErrorMessage is false. Every other combination gives false.
        /// </summary>
        private bool RequireSetTemplate(SetSaveOption saveOption, bool forErrorMessage)
        {
            if (saveOption == SetSaveOption.UpdateTemplate) return true;
            if (!forErrorMessage)
            {
                if (saveOption == SetSaveOption.LoadTemplate) return true;
            }
            return false;
        }


        #endregion

        #region Load Runtime Status

        /// <summary>
        /// Raised after any input to GetStatusText changes (failure message, schedule or pending
        /// changes), so listeners can re-read the text.
        /// </summary>
        public event EventHandler StatusTextUpdated;
        void OnStatusUpdated()
        {
            StatusTextUpdated?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Asks the server for this record's sync failures; the reply's "ReturnMessage" becomes the
        /// first part of the status text.
        /// </summary>
        public void LoadSyncFailures()
        {
            ModelState modelState = new ModelState("StandardSetDevice.SELECT.LoadSyncFailures");
            modelState.HashTable["GUID"] = GetSetDTO().GUID;
            WinController.TransferControlAsync(ref modelState, LoadSyncFailuresCompleted);
        }
        /// <summary>
        /// ObjectToString converts whatever the reply holds under the key; listeners are told
        /// afterwards.
        /// </summary>
        private void LoadSyncFailuresCompleted(object sender, ModelState e)
        {
            SyncFailureMessage = StringManip.ObjectToString(e.HashTable["ReturnMessage"]);
            OnStatusUpdated();
        }

        /// <summary>
        /// Reset to empty by ResetData and written only by LoadSyncFailuresCompleted.
        /// </summary>
        private string SyncFailureMessage;
        #endregion

        /// <summary>
        /// The pending view model cancels its sync changes and saves with the sync action key
        /// before the schedule records the cancellation, and status listeners are told last.
        /// </summary>
        public void SetSyncCancel(bool p_hasChanges, PendingChangesViewModel pendingChanges)
        {
            pendingChanges.CancelSyncChanges();
            PendingChangesModel changeData = pendingChanges.SaveChanges("StandardSetDevice.UPDATE.SyncPendingChanges");
            Schedule.SetSyncCancel(p_hasChanges);

            OnStatusUpdated();
        }

        /// <summary>
        /// Mirrors SetSyncCancel but applies the changes, and the schedule is updated from the
        /// saved data and its request DTO.
        /// </summary>
        public void SetSyncNow(bool p_hasChanges, PendingChangesViewModel pendingChanges)
        {
            pendingChanges.ApplySyncChanges();
            PendingChangesModel changeData = pendingChanges.SaveChanges("StandardSetDevice.UPDATE.SyncPendingChanges");

            Schedule.UpdateAfterSave(pendingChanges.Data, pendingChanges.DTORequest);
            OnStatusUpdated();
        }

        /// <summary>
        /// Only records the delete request locally and marks the schedule as scheduled; no server
        /// call is made here.
        /// </summary>
        public void SetSyncScheduleDelete(Areas.PendingChange.PendingDeleteViewModel pendingDelete)
        {
            Schedule.DeleteDTO = pendingDelete.DTORequest;
            Schedule.IsScheduled = true;
            Schedule.UpdateText();
            OnStatusUpdated();
        }

        /// <summary>
        /// Shows a message and stops when no delete is scheduled. Otherwise the cancel request is
        /// sent synchronously before the local delete request is cleared and SetIsScheduled runs,
        /// so local state changes only after the transfer call returns.
        /// </summary>
        public void SetSyncCancelDelete()
        {
            var deleteSchedule = Schedule?.DeleteDTO;
            if (deleteSchedule == null)
            {
                MessageBox.Show("There is no delete currently scheduled.");
                return;
            }

            ModelState modelState = new ModelState("SwitchSyncRequest.DELETE.CancelSchedule");
            PendingChangesUpdater.SetRequestInModelState(modelState, deleteSchedule);
            WinController.TransferControl(ref modelState);

            Schedule.DeleteDTO = null;
            Schedule.SetIsScheduled();

            OnStatusUpdated();
        }

        #region PrimarySetData
        /// <summary>
        /// Assigning non-null data reads the set DTO (which throws if the DataSet or its first row
        /// is missing) and takes the schedule from the data. Buttons are then rebuilt in initial
        /// mode whether or not the value is null; with null data that rebuild returns early and
        /// leaves the existing buttons in place.
        /// </summary>
        public ModelState PrimarySetData
        {
            get { return m_PrimarySetData; }
            set
            {
                m_PrimarySetData = value;
                if (m_PrimarySetData == null)
                {
                    m_setDTO = null;
                }
                else
                {
                    m_setDTO = GetSetDTO();
                    UpdateScheduleFromPrimaryData();
                }
                RefreshButtonInformation(true);
            }
        }
        private ModelState m_PrimarySetData;
        private StandardSetDevice.DTOBasic m_setDTO;

        IMetaEditControl PrimarySetEditor { get; set; }
        /// <summary>
        /// The editor is stored before the data, so GatherTemplateData can commit it later. The
        /// template check must follow the data assignment because it reads the set DTO.
        /// </summary>
        public void AfterPrimaryDataLoaded(IMetaEditControl amcEditor, ModelState p_modelState)
        {
            PrimarySetEditor = amcEditor;
            PrimarySetData = p_modelState;

            CheckForTemplateInitialDataFill();
        }

        /// <summary>
        /// Only a new record that already names a template triggers a template load; existing
        /// records keep their saved values.
        /// </summary>
        private void CheckForTemplateInitialDataFill()
        {
            if (!SetDeviceIsNew()) return;

            var setDTO = GetSetDTO();
            if ((setDTO.StandardSetTemplateGUID ?? Guid.Empty) != Guid.Empty)
            {
                m_templateCache.LoadTemplate(this);
            }
        }

        /// <summary>
        /// A missing entry leaves the current schedule in place; the cast throws
        /// InvalidCastException if the entry holds another type.
        /// </summary>
        private void UpdateScheduleFromPrimaryData()
        {
            var other = (SyncScheduleModel)m_PrimarySetData.HashTable["SwitchSyncRequest"];
            if (other != null)
            {
                Schedule = other;
                OnStatusUpdated();
            }
        }

        #endregion

        #region Detail Settings

        /// <summary>
        /// The switch-dependent display flags are recomputed on every assignment, even when
        /// SetPropertyField sees no change.
        /// </summary>
        public ModelState DeviceDetailModel
        {
            get { return m_DeviceDetailModel; }
            set
            {
                SetPropertyField(ref m_DeviceDetailModel, value, "DeviceDetailModel");
                UpdatePropertiesBySwitchType();
            }
        }
        private ModelState m_DeviceDetailModel;

        public void AfterDirectoryLoaded(StandardDirectoryUpdatedEventArgs args)
        {
        }

        /// <summary>
        /// Re-merges pending data into the open pending-changes view model after new pending data
        /// has arrived.
        /// </summary>
        private void UpdateActivePendingChangesIfNeeded()
        {
            if (PendingLoadStale()) return;
            GetPendingChanges_LoadChanges(m_PendingLoading);
        }

        public IMetaEditControl DetailEditControl { get; set; }

        #region Feature Set
        /// <summary>
        /// Reapplies the pick-list selection only when the feature set actually changes, which
        /// keeps the selection in step with whichever of the two arrives last.
        /// </summary>
        public FeatureSetDataModel SetDeviceFeatures
        {
            get { return m_SetDeviceFeatures; }
            set
            {
                if (SetPropertyField(ref m_SetDeviceFeatures, value, "SetDeviceFeatures"))
                {
                    UpdateFeaturesFromPickList();
                }
            }
        }
        private FeatureSetDataModel m_SetDeviceFeatures;
        #endregion
        /// <summary>
        /// The order matters. The detail model comes first so the switch-type flags are current,
        /// then the editor loads, then the features are read from the "StandardFeature" JSON only
        /// if the load succeeded. A successful reply must therefore carry that key, or ToString
        /// throws. Pending changes, the open pending view and the status text follow, and the
        /// deferred template is tried last because it waits on this detail and the feature pick
        /// list.
        /// </summary>
        public void AfterLoadSetDetail(ModelState e, IMetaEditControl p_DetailEditControl)
        {
            DeviceDetailModel = e;
            DetailEditControl = p_DetailEditControl;
            DetailEditControl.AfterLoadData(e);

            if (e.Exception == null)
            {
                SetDeviceFeatures = JsonConvert.DeserializeObject<FeatureSetDataModel>(e.HashTable["StandardFeature"].ToString());
                SetDeviceFeatures.SetAsActive();
            }
            else
            {
                SetDeviceFeatures = null;
            }

            SetPendingChangesFromModel(e);
            UpdateActivePendingChangesIfNeeded();
            OnStatusUpdated();
            UpdateSetTemplate_ApplyPending();
        }

        /// <summary>
        /// A missing key leaves PendingChanges null, which makes ShouldShowSyncForm return false.
        /// </summary>
        public void SetPendingChangesFromModel(ModelState modelPending)
        {
            PendingChanges = (PendingChangesModel)modelPending.HashTable["Metadata_PendingChangeSet"];
        }

        /// <summary>
        /// Returns true only when records await approval, the run settings allow switch updates,
        /// and those updates are not automatic. If no run settings are cached, they are loaded
        /// synchronously into an active view model, creating one when needed. That makes
        /// PendingLoadStale false, so later async completions write into that model.
        /// </summary>
        public bool ShouldShowSyncForm(Guid switchGuid)
        {
            if (PendingChanges == null) return false;
            if (!PendingChanges.HasRecordsPendingApproval()) return false;

            if (m_PendingLoading?.RunSetting == null)
            {
                if (m_PendingLoading == null) m_PendingLoading = new PendingChangesViewModel();
                m_PendingLoading.RunSetting = PendingRunSettingsLoader.LoadNow(switchGuid);
            }

            if (!m_PendingLoading.RunSetting.ResolveAllowUpdateSwitch()) return false;
            if (m_PendingLoading.RunSetting.ResolveIsSwitchUpdateAutomatic()) return false;
            return true;
        }

        #endregion

        #region PendingChanges
        /// <summary>
        /// Cleared by ResetData and by SaveChanges, and read by status text and pending-change
        /// loading.
        /// </summary>
        public PendingChangesModel PendingChanges { get; set; }
        #endregion

        #region GetSetDTO
        /// <summary>
        /// Reads only the first row of the primary table. An empty table throws rather than
        /// returning null, so callers can rely on a non-null DTO.
        /// </summary>
        public StandardSetDevice.DTOBasic GetSetDTO()
        {
            DataTable standardSet = GetStandardSetDataTable();
            var setList = From.DataTable<StandardSetDevice.DTOBasic>(standardSet);
            if (setList.Count < 1)
            {
                throw new ApplicationException("There is no primary set record currently loaded.");
            }
            return setList.First();
        }

        /// <summary>
        /// Returns the scheduled delete request if one exists; otherwise a new, unsaved delete
        /// request for this record.
        /// </summary>
        public DTOStateWrapper<SwitchSyncRequest.DTOBasic> GetSyncDeleteSchedule()
        {
            DTOStateWrapper<SwitchSyncRequest.DTOBasic> deleteSchedule = Schedule?.DeleteDTO;
            if (deleteSchedule == null)
            {
                deleteSchedule = GetNewSyncScheduleBase(true);
            }
            return deleteSchedule;
        }
        /// <summary>
        /// Same as GetSyncDeleteSchedule for the change request, with DeleteRecordDuringSync left
        /// false on a new one.
        /// </summary>
        public DTOStateWrapper<SwitchSyncRequest.DTOBasic> GetSyncChangeSchedule()
        {
            DTOStateWrapper<SwitchSyncRequest.DTOBasic> changeSchedule = Schedule?.ChangeDTO;
            if (changeSchedule == null)
            {
                changeSchedule = GetNewSyncScheduleBase(false);
            }
            return changeSchedule;
        }

        /// <summary>
        /// A new sync request for this set record that deletes the record during sync only when
        /// isDeleteSchedule is set. History
        /// tracking starts after the fields are filled, so the initial values are not counted as
        /// changes.
        /// </summary>
        private DTOStateWrapper<SwitchSyncRequest.DTOBasic> GetNewSyncScheduleBase(bool isDeleteSchedule)
        {
            // Throws through GetSetDTO when no primary record is loaded, before any wrapper is
            // created.
            var setDTO = GetSetDTO();
            DTOStateWrapper<SwitchSyncRequest.DTOBasic> changeSchedule = new DTOStateWrapper<SwitchSyncRequest.DTOBasic>();

            changeSchedule.StartNew(true);
            changeSchedule.DTO.DeleteRecordDuringSync = isDeleteSchedule;
            // Stamped with local time from DateTime.Now at the moment the request is built.
            changeSchedule.DTO.RequestDateandTime = DateTime.Now;
            changeSchedule.DTO.SwitchGUID = setDTO.SwitchGUID;
            changeSchedule.DTO.SyncRecordGUID = setDTO.GUID;
            changeSchedule.DTO.SyncRecordTable = "StandardSetDevice";
            changeSchedule.TurnOnHistoryTracking();
            return changeSchedule;
        }
        #endregion

        #region SetDeviceIsNew
        
        /// <summary>
        /// A first row in the Added state means the record has not been saved yet. An empty table
        /// throws IndexOutOfRangeException from the row indexer.
        /// </summary>
        public bool SetDeviceIsNew()
        {
            DataTable standardSet = GetStandardSetDataTable();
            return (standardSet.Rows[0].RowState == DataRowState.Added);
        }

        /// <summary>
        /// PrimarySetData must be set; a null PrimarySetData throws NullReferenceException, and a
        /// missing DataSet throws the ApplicationException. Only the first table is used.
        /// </summary>
        private DataTable GetStandardSetDataTable()
        {
            DataSet standardSetDS = (DataSet)PrimarySetData.HashTable["DataSet"];
            if (standardSetDS == null)
            {
                throw new ApplicationException("There are no records defined in the standard set data.");
            }
            return standardSetDS.Tables[0];
        }

        #endregion

        #region Switch DTO

        /// <summary>
        /// Returns the switch DTO only when the detail is loaded, a switch DTO can be read from it,
        /// and its GUID matches the set's SwitchGUID. Otherwise it returns null, or throws when
        /// throwError is set. The catch also wraps the exceptions thrown above, so with throwError
        /// callers receive "Switch data is not available" with the specific reason as the inner
        /// exception.
        /// </summary>
        public Unique.DTO.Table.Switch.DTOBasic TryGetSwitchDTO(bool throwError = false)
        {
            try
            {
                if (DeviceDetailModel == null)
                {
                    if (throwError) throw new ApplicationException("The switch definition has not been loaded.  Device details have not loaded.");
                    return null;
                }
                var standardSet = GetSetDTO();
                Unique.DTO.Table.Switch.DTOBasic switchDTO = Unique.Framework.StandardDirectory.SwitchModel.GetSwitchDTO(DeviceDetailModel, false, standardSet);
                if (switchDTO == null)
                {
                    if (throwError) throw new ApplicationException("The switch definition has not been loaded.");
                    return null;
                }
                if (standardSet.SwitchGUID != switchDTO.GUID)
                {
                    if (throwError) throw new ApplicationException("The loaded switch definition does not match the current switch selection.");
                    return null;
                }

                return switchDTO;
            }
            catch (Exception e)
            {
                if (throwError) throw new ApplicationException("Switch data is not available", e);
                return null;
            }
        }

        #endregion

        #region FeaturePickList

        /// <summary>
        /// The features are reapplied only when the pick list instance changes.
        /// </summary>
        public FeaturePickListModel FeaturePickList
        {
            get { return m_FeaturePickList; }
            set
            {
                if (SetPropertyField(ref m_FeaturePickList, value, "FeaturePickList"))
                {
                    UpdateFeaturesFromPickList();
                }
            }
        }

        /// <summary>
        /// Applies the pick list's selections to the device features and to each button's feature
        /// set. It does nothing while the pick list is null or still loading, so it is called again
        /// from the pick-list, feature-set and button-list setters and completes once all three are
        /// present. The finally block resets the flag even on those early returns.
        /// </summary>
        private void UpdateFeaturesFromPickList()
        {
            try
            {
                if (InFeatureUpdate)
                {
                    InFeatureUpdate = true;
                }
                InFeatureUpdate = true;

                if (FeaturePickList == null) return;
                if (FeaturePickList.IsLoading) return;

                if (SetDeviceFeatures != null)
                {
                    SetDeviceFeatures.LoadSelection(FeaturePickList);
                }

                if (ButtonList != null)
                {
                    foreach (var o in ButtonList)
                    {
                        o?.Data?.FeatureSet?.LoadSelection(FeaturePickList);
                    }
                }

            }
            finally
            {
                InFeatureUpdate = false;
            }
        }

        /// <summary>
        /// Lets the shared feature cache supply the pick list for this view model.
        /// </summary>
        public void FeaturePickListOpened()
        {
            m_featureCache.SetClientPickList(this);
        }
        private FeaturePickListModel m_FeaturePickList;
        private bool InFeatureUpdate;

        #endregion

        #region call type properties

        /// <summary>
        /// Sets three display properties from the switch type, with no switch giving the default
        /// caption, no button features and no editing. CALTETIX_3C, Unified_Communications_Manager
        /// and Cisco_CTI show button features and allow text editing. Cisco_EndUser uses the
        /// "Product Specific Configuration Layout" caption with neither. Mitel shows button
        /// features without editing. Any other type falls back to the defaults.
        /// </summary>
        private void UpdatePropertiesBySwitchType()
        {
            Unique.DTO.Table.Switch.DTOBasic switchDTO = TryGetSwitchDTO();

            if (switchDTO == null)
            {
                AllowEditFeatureText = false;
                ShowButtonFeatures = false;
                DeviceFeaturesCaption = mc_DeviceFeatureCaptionDefault;
            }
            else
            {
                switch ((SwitchType)switchDTO.SwitchType)
                {
                    case SwitchType.CALTETIX_3C:
                    case SwitchType.Unified_Communications_Manager:
                    case SwitchType.Cisco_CTI:
                        DeviceFeaturesCaption = mc_DeviceFeatureCaptionDefault;
                        ShowButtonFeatures = true;
                        AllowEditFeatureText = true;
                        break;
                    case SwitchType.Cisco_EndUser:
                        DeviceFeaturesCaption = "Product Specific Configuration Layout";
                        ShowButtonFeatures = false;
                        AllowEditFeatureText = false;
                        break;
                    case SwitchType.Mitel:
                        DeviceFeaturesCaption = mc_DeviceFeatureCaptionDefault;
                        ShowButtonFeatures = true;
                        AllowEditFeatureText = false;
                        break;
                    default:
                        DeviceFeaturesCaption = mc_DeviceFeatureCaptionDefault;
                        AllowEditFeatureText = false;
                        ShowButtonFeatures = false;
                        break;
                }
            }
        }

        private const string mc_DeviceFeatureCaptionDefault = "Device Features";
        public string DeviceFeaturesCaption
        {
            get { return m_DeviceFeaturesCaption; }
            set { SetPropertyField(ref m_DeviceFeaturesCaption, value, "DeviceFeaturesCaption"); }
        }
        private string m_DeviceFeaturesCaption;

        public bool ShowButtonFeatures
        {
            get { return m_ShowButtonFeatures; }
            set { SetPropertyField(ref m_ShowButtonFeatures, value, "ShowButtonFeatures"); }
        }
        private bool m_ShowButtonFeatures;

        public bool AllowEditFeatureText
        {
            get { return m_AllowEditFeatureText; }
            set { SetPropertyField(ref m_AllowEditFeatureText, value, "AllowEditFeatureText"); }
        }
        private bool m_AllowEditFeatureText;

        #endregion

        #region Valid data for saving

        public bool ValidateData()
        {
            if (!ValidateData_ButtonList()) return false;
            return true;
        }

        private bool ValidateData_ButtonList()
        {
            // Only the permission check of each button's directory model is run here; a button
            // without a directory model passes. ButtonList must be non-null.
            foreach (var buttonItem in ButtonList)
            {
                var modelState = buttonItem?.Data?.Directory?.RelatedModelState;
                if (!RecursiveSavePermissionCheck(modelState)) return false;
            }
            return true;
        }

        /// <summary>
        /// Walks the model tree depth-first and checks the save permission only at leaves, meaning
        /// models with no child list. A leaf with no save action key passes. The first denied leaf
        /// stops the walk and returns false.
        /// </summary>
        private bool RecursiveSavePermissionCheck(ModelState parentModel)
        {
            if (parentModel == null) return true;
            var dtModels = parentModel.ModelList();

            if (dtModels == null || dtModels.Count == 0)
            {
                string actionKey = ModelUtil.GetSaveActionKey(parentModel);
                if (string.IsNullOrEmpty(actionKey)) return true;
                return PermissionCheck(actionKey);
            }

            foreach (ModelState childModel in dtModels)
            {
                if (!RecursiveSavePermissionCheck(childModel)) return false;
            }
            return true;
        }

        #endregion

        #region ButtonList
        /// <summary>
        /// The old list's handlers are removed before assignment and the new list's are added after
        /// it. Reassigning the same list therefore leaves one subscription per button, not two.
        /// Features are reapplied because the buttons' feature sets may be new.
        /// </summary>
        public ObservableCollection<ButtonItemViewModel> ButtonList
        {
            get { return m_lstButton; }
            set
            {
                UnbindButtonList();
                SetPropertyField(ref m_lstButton, value, "ButtonList");
                BindButtonList();

                UpdateFeaturesFromPickList();
            }
        }
        private ObservableCollection<ButtonItemViewModel> m_lstButton;

        /// <summary>
        /// Public lookup tables, not filled by the code in this class.
        /// </summary>
        public Dictionary<Guid, ButtonItemViewModel> AssignedButtonByGUID;
        public Dictionary<string, ButtonItemViewModel> AssignedButtonByKey;

        /// <summary>
        /// Sent with the save under "WorkOrderGUID".
        /// </summary>
        public Guid WorkOrderGUID { get; set; }

        /// <summary>
        /// Saves the changes returning true if successful
        /// </summary>
        public bool SaveChanges()
        {
            // Builds the model with SaveDevice, so deleted buttons and any changed schedule travel
            // with the save.
            StandardSetModel standardModel = GetStandardSetModel(SetSaveOption.SaveDevice);
            if (!ValidateSetModel(standardModel, SetSaveOption.SaveDevice)) return false;

            ModelState transferModel = new ModelState("StandardSetDevice.UPDATE");
            // A record whose first row is still Added is inserted; any other is updated, and the
            // permission check uses the chosen key.
            if (standardModel.IsNew) transferModel.ActionKey = "StandardSetDevice.INSERT";

            if (!PermissionCheck(transferModel.ActionKey)) return false;

            // Pending changes are dropped before the synchronous transfer, so status text and
            // pending loads no longer show them until fresh detail is loaded.
            PendingChanges = null;
            transferModel.HashTable["GUID"] = standardModel.DTO.GUID;
            transferModel.HashTable["StandardSetModel"] = standardModel;
            transferModel.HashTable["WorkOrderGUID"] = WorkOrderGUID;
            WinController.TransferControl(ref transferModel);

            return true;
        }

        /// <summary>
        /// Subscribes to the collection itself and to each current button, so later adds and
        /// removals keep the button subscriptions in step.
        /// </summary>
        private void BindButtonList()
        {
            if (m_lstButton == null) return;
            m_lstButton.CollectionChanged += Button_CollectionChanged;
            foreach (var button in m_lstButton)
            {
                BindButton(button);
            }
        }
        private void BindButton(ButtonItemViewModel buttonItem)
        {
            buttonItem.ButtonDataChanged += ButtonItem_ButtonDataChanged;
        }
        /// <summary>
        /// Forwards a button's data change as ActiveButtonChanged, carrying that button's change
        /// arguments.
        /// </summary>
        private void ButtonItem_ButtonDataChanged(object sender, ChangeEventArgs e)
        {
            if (this == null) return;
            ActiveButtonChanged?.Invoke(this, e);
        }

        private void UnbindButtonList()
        {
            if (m_lstButton == null) return;
            m_lstButton.CollectionChanged -= Button_CollectionChanged;
            foreach (var button in m_lstButton)
            {
                UnbindButton(button);
            }
        }
        private void UnbindButton(ButtonItemViewModel buttonItem)
        {
            buttonItem.ButtonDataChanged -= ButtonItem_ButtonDataChanged;
        }
        /// <summary>
        /// Only Add and Remove adjust subscriptions; Replace, Move and Reset change none. Errors
        /// are shown to the user rather than thrown back into the collection.
        /// </summary>
        private void Button_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            try
            {
                switch (e.Action)
                {
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Add:
                        foreach (ButtonItemViewModel button in e.NewItems)
                        {
                            BindButton(button);
                        }
                        break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Remove:
                        foreach (ButtonItemViewModel button in e.OldItems)
                        {
                            UnbindButton(button);
                        }
                        break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Replace:
                        break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Move:
                        break;
                    case System.Collections.Specialized.NotifyCollectionChangedAction.Reset:
                        break;
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        /// <summary>
        /// When saving the device every button is kept, deleted ones included; for template options
        /// deleted buttons are left out. For example, three buttons with one deleted give three
        /// entries for SaveDevice and two for NewTemplate.
        /// </summary>
        private List<ButtonDataModel> GetButtonData(SetSaveOption saveOption)
        {
            List<ButtonDataModel> buttonList = new List<ButtonDataModel>(ButtonList.Count);
            foreach (var buttonItem in ButtonList)
            {
                if (saveOption != SetSaveOption.SaveDevice)
                {
                    if (buttonItem.IsDeleted)
                    {
                        continue;
                    }
                }

                buttonList.Add(buttonItem.Data);
            }

            return buttonList;
        }
        #endregion

        #region VisibleButtonList
        /// <summary>
        /// List of buttons displayed on the current page.
        /// </summary>
        public ObservableCollection<ButtonItemViewModel> VisibleButtonList
        {
            get { return m_lstVisibleButton; }
            set { SetPropertyField(ref m_lstVisibleButton, value, "VisibleButtonList"); }
        }
        private ObservableCollection<ButtonItemViewModel> m_lstVisibleButton;
        #endregion

        #region PageNumber
        /// <summary>
        /// Page number of the active page.
        /// </summary>
        public short PageNumber
        {
            get { return m_PageNumber; }
            set
            {
                if (SetPropertyField(ref m_PageNumber, value, "PageNumber"))
                {
                    RefreshVisibleButtonList();
                }
            }
        }
        private short m_PageNumber;
        #endregion

        #region TotalPages
        /// <summary>
        /// Total number of pages in the PageList.
        /// </summary>
        public short TotalPages
        {
            get { return m_TotalPages; }
            set { SetPropertyField(ref m_TotalPages, value, "TotalPages"); }
        }
        private short m_TotalPages;
        #endregion

        #region RefreshButtonInformation
        /// <summary>
        /// The set-type load error is shown first and replaced by a wrapped error if rebuilding
        /// fails. Refresh failures never propagate to the caller.
        /// </summary>
        private void RefreshButtonInformation(bool initialLoad)
        {
            ButtonException = m_setTypeData?.Exception;

            try
            {
                RefreshButtonInformation_DoRefresh(initialLoad);
            }
            catch (Exception ex)
            {
                ButtonException = new ApplicationException("Failed to update buttons", ex);
            }
        }
        /// <summary>
        /// Initial mode rebuilds the list from the primary data. Otherwise set-type buttons are
        /// merged into the existing list, which must be non-null; a null list throws and is
        /// reported through the wrapper above. Both paths end by rebuilding pages, the visible page
        /// and the default selection, then retrying a waiting template, since it needs
        /// m_lastSetTypeModel.
        /// </summary>
        private void RefreshButtonInformation_DoRefresh(bool initialLoad)
        {
            if (initialLoad)
            {
                if (m_PrimarySetData == null) return;
                var primaryButtonList = ButtonDataModel.FromModelState(m_PrimarySetData);
                if (primaryButtonList == null)
                {
                    ButtonList = new ObservableCollection<ButtonItemViewModel>();
                }
                else
                {
                    // Sorted by ButtonNumber, then ButtonType, so that paging sees buttons with
                    // the same number together.
                    var filteredRefList = (from o in primaryButtonList
                                           orderby o.ButtonNumber, o.DTO.ButtonType
                                           select o);

                    var lstButtons = new List<ButtonItemViewModel>(primaryButtonList.Count);
                    foreach (var buttonData in filteredRefList)
                    {
                        ButtonItemViewModel.AddButton(this, lstButtons, buttonData, false);
                    }
                    ButtonList = new ObservableCollection<ButtonItemViewModel>(lstButtons);
                }
            }
            else
            {
                if (SetTypeData == null) return;
                if (SetTypeData.Exception != null) return;

                // Captured before merging so that AddButton can tell a first fill from a merge
                // into existing buttons.
                bool alreadyHasButtons = (ButtonList.Count > 0);
                var setTypeModel = SetTypeDataModel.FromModelState(SetTypeData);
                ManageSetTypeChanged(setTypeModel);

                foreach (var buttonData in setTypeModel.ButtonList)
                {
                    ButtonItemViewModel.AddButton(this, ButtonList, buttonData, alreadyHasButtons);
                }

                CreateMissingStandardButtons();

                // Buttons without a virtual button number sort last via short.MaxValue (32767).
                // For example, virtual numbers 2, none and 1 come out as 1, 2, then the one
                // without.
                var filteredRefList = (from o in ButtonList
                                       orderby o.Data.VirtualButtonDTO?.VirtualButtonNumber ?? short.MaxValue, o.ButtonNumber, o.ButtonType
                                       select o);

                ButtonList = new ObservableCollection<ButtonItemViewModel>(filteredRefList);
            }

            SetupPaging();
            RefreshVisibleButtonList();
            SetDefaultSelection();

            UpdateSetTemplate_ApplyPending();
        }

        /// <summary>
        /// The first call only records the model. A later call with a different set type GUID
        /// records it and lets each button delete itself if it does not match; the same GUID or a
        /// null model changes nothing. The recorded model also gates
        /// UpdateSetTemplate_ApplyPending.
        /// </summary>
        private void ManageSetTypeChanged(SetTypeDataModel setTypeModel)
        {
            if (m_lastSetTypeModel == null)
            {
                m_lastSetTypeModel = setTypeModel;
            }
            else
            {
                if (setTypeModel == null) return;
                if (m_lastSetTypeModel.SetTypeDTO.GUID == setTypeModel.SetTypeDTO.GUID) return;
                m_lastSetTypeModel = setTypeModel;
                foreach (var buttonItem in ButtonList)
                {
                    buttonItem.DeleteIfNoMatch(setTypeModel);
                }
            }
        }

        /// <summary>
        /// If no button is selected, selects the first button with a DTO, searching the visible
        /// page when it has items and the whole list otherwise.
        /// </summary>
        private void SetDefaultSelection()
        {
            if (ButtonList == null) return;

            bool hasSelection = false;
            foreach (var item in ButtonList)
            {
                if (item.IsSelected)
                {
                    hasSelection = true;
                    break;
                }
            }

            if (!hasSelection)
            {
                var buttonsToSearch = ButtonList;
                if (VisibleButtonList?.Count > 0)
                {
                    buttonsToSearch = VisibleButtonList;
                }

                foreach (var item in buttonsToSearch)
                {
                    if (item?.Data?.DTO != null)
                    {
                        item.IsSelected = true;
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Re-reads the set DTO from the DataTable once per button.
        /// </summary>
        private void CreateMissingStandardButtons()
        {
            foreach (var buttonItem in ButtonList)
            {
                buttonItem.Data.CreateMissingStandardButton(GetSetDTO());
            }
        }

        /// <summary>
        /// The last template received, set whether or not it is applied.
        /// </summary>
        private SetTemplateModel m_SetTemplate;
        /// <summary>
        /// Holds the same instance as m_SetTemplate while an application is waiting, and becomes
        /// null once application starts.
        /// </summary>
        private SetTemplateModel m_PendingTemplate;

        /// <summary>
        /// Dictionary of Pages. Key is Page Number, Value is a button 
        /// collection for that page.
        /// </summary>
        public Dictionary<short, ObservableCollection<ButtonItemViewModel>> DictPage;

        /// <summary>
        /// Walks non-deleted buttons in list order and starts a new page whenever a paging key
        /// repeats within the current page. For example, keys A, B, A, B give page 1 {A, B} and
        /// page 2 {A, B}. DictPage stays null while the pages are built, so the refresh fired by
        /// the PageNumber setter returns early; the caller refreshes afterwards.
        /// </summary>
        private void SetupPaging()
        {
            DictPage = null;

            short pageNumber = 0;
            Dictionary<short, ObservableCollection<ButtonItemViewModel>> dictPage = new Dictionary<short, ObservableCollection<ButtonItemViewModel>>();
            HashSet<string> buttonIdentifiers = new HashSet<string>();
            ButtonItemViewModel lastButton = null;
            ObservableCollection<ButtonItemViewModel> lstVisibleButtons = null;
            foreach (var button in ButtonList)
            {
                if (button.IsDeleted) continue;

                bool isNewPage = false;
                if (lastButton == null)
                {
                    isNewPage = true;
                }
                else
                {
                    if (!buttonIdentifiers.Add(GetButtonPagingKey(button)))
                    {
                        isNewPage = true;
                    }
                }
                if (isNewPage)
                {
                    pageNumber++;
                    lstVisibleButtons = new ObservableCollection<ButtonItemViewModel>();
                    buttonIdentifiers = new HashSet<string>();
                    buttonIdentifiers.Add(GetButtonPagingKey(button));
                    dictPage.Add(pageNumber, lstVisibleButtons);
                }
                lstVisibleButtons.Add(button);
                lastButton = button;
            }

            TotalPages = pageNumber;
            // Gives 0 when no buttons are paged, and otherwise page 1.
            PageNumber = Math.Min(pageNumber, (short)1);

            DictPage = dictPage;
        }

        /// <summary>
        /// Physical button and type are concatenated as text. For example, physical button 3 with
        /// type text T gives "3T", so each pair may appear once per page.
        /// </summary>
        private string GetButtonPagingKey(ButtonItemViewModel item)
        {
            return item.PhysicalButton.ToString() + item.ButtonType.ToString();
        }

        /// <summary>
        /// Does nothing without pages. Otherwise PageNumber must be a page key, and keys start at
        /// 1.
        /// </summary>
        private void RefreshVisibleButtonList()
        {
            if (DictPage == null) return;
            if (DictPage.Count == 0) return;
            VisibleButtonList = DictPage[PageNumber];
        }

        #endregion

        /// <summary>
        /// Clears pending changes and failure text, and replaces the schedule and active button
        /// with fresh objects. Setting SetTypeData to null runs a refresh that clears
        /// ButtonException, and setting ButtonList to null unbinds the old buttons.
        /// </summary>
        public void ResetData()
        {
            PendingChanges = null;
            Schedule = new SyncScheduleModel();
            ActiveButton = new ButtonItemViewModel();
            SetTypeData = null;

            ButtonList = null;
            VisibleButtonList = null;
            SyncFailureMessage = String.Empty;
        }

        public event EventHandler<ChangeEventArgs> ActiveButtonChanged;
        #region ActiveButton
        /// <summary>
        /// The new button is marked active and the event is raised only when the value actually
        /// changes.
        /// </summary>
        public ButtonItemViewModel ActiveButton
        {
            get { return m_ActiveButton; }
            set
            {
                if (SetPropertyField(ref m_ActiveButton, value, "ActiveButton"))
                {
                    ActiveButton?.SetAsActive();
                    if (this == null) return;
                    ActiveButtonChanged?.Invoke(this, new ChangeEventArgs(ChangeEventArgs.ReasonForChange.PropertyChanged));
                }
            }
        }
        private ButtonItemViewModel m_ActiveButton;

        /// <summary>
        /// The page is switched first, so the visible list holds the button before it becomes
        /// active.
        /// </summary>
        internal void SelectionChanged(ButtonItemViewModel newSelection)
        {
            PageNumber = GetPageNumber(newSelection);
            ActiveButton = newSelection;
        }

        /// <summary>
        /// Finds the button by reference across all pages and returns 0 when it is on none, for
        /// example a deleted button, since deleted buttons are not paged.
        /// </summary>
        private short GetPageNumber(ButtonItemViewModel newSelection)
        {
            foreach (var kvp in DictPage)
            {                
                foreach (var item in kvp.Value)
                {
                    if (item == newSelection)
                    {
                        return kvp.Key;
                    }
                }
            }

            return 0;
        }
        #endregion

        #region Exceptions

        /// <summary>
        /// Each assignment refreshes all four visibility properties, which are computed and have no
        /// setters of their own.
        /// </summary>
        public Exception ImageException
        {
            get { return m_ImageException; }
            set
            {
                SetPropertyField(ref m_ImageException, value, "ImageException");
                UpdateVisibility();
            }
        }

        public Exception ButtonException
        {
            get { return m_ButtonException; }
            set
            {
                SetPropertyField(ref m_ButtonException, value, "ButtonException");
                UpdateVisibility();
            }
        }

        /// <summary>
        /// The four visibility properties are computed from the exceptions and the button list, so
        /// their change notifications are raised by name here.
        /// </summary>
        private void UpdateVisibility()
        {
            OnPropertyChanged("ButtonExceptionVisibility", false);
            OnPropertyChanged("ButtonVisibility", false);

            OnPropertyChanged("ImageExceptionVisibility", false);
            OnPropertyChanged("ImageVisibility", false);
        }

        private Exception m_ImageException;
        private Exception m_ButtonException;


        public Visibility ButtonExceptionVisibility
        {
            get
            {
                if (this.ButtonException == null)
                {
                    return Visibility.Collapsed;
                }
                else
                {
                    return Visibility.Visible;
                }
            }
        }

        /// <summary>
        /// Collapsed when there is a button error or no button list, and visible otherwise.
        /// </summary>
        public Visibility ButtonVisibility
        {
            get
            {
                var retValue = System.Windows.Visibility.Visible;
                if (this.ButtonException != null)
                {
                    retValue = Visibility.Collapsed;
                }

                if (this.m_lstButton == null)
                {
                    retValue = Visibility.Collapsed;
                }
                
                return retValue;
            }
        }
        public Visibility ImageExceptionVisibility
        {
            get
            {
                if (this.ImageException == null)
                {
                    return Visibility.Collapsed;
                }
                else
                {
                    return Visibility.Visible;
                }
            }
        }

        public Visibility ImageVisibility
        {
            get
            {
                var retValue = System.Windows.Visibility.Visible;
                if (this.ImageException != null)
                {
                    retValue = Visibility.Collapsed;
                }
                return retValue;
            }
        }

        #endregion

        #region TransferControlAsync
        /// <summary>
        /// Passes the request to the core transfer service with a progress message; the callback
        /// receives the reply ModelState.
        /// </summary>
        private void DoTransferAsync(ref ModelState modelState, TransferControlAsyncCompleted transferControlAsyncCompleted, string progressMessage)
        {
            CoreManager.Value.Transfer.DoTransferAsync(ref modelState, transferControlAsyncCompleted, progressMessage);
        }


        #endregion

        #region SetTemplate
        public SetTemplateModel LoadedSetTemplate
        {
            get { return m_SetTemplate; }
            private set { m_SetTemplate = value; }
        }

        public bool FormClosed { get; set; }

        /// <summary>
        /// The template is always recorded. When it is applied, the set type is written to the
        /// primary editor first, then application is marked pending and attempted at once, and it
        /// stays pending if something it needs has not loaded yet.
        /// </summary>
        public void UpdateSetTemplate(SetTemplateModel newTemplate, bool applyToSet)
        {
            m_SetTemplate = newTemplate;
            if (!applyToSet) return;

            ApplyTemplatePrimaryData();
            m_PendingTemplate = m_SetTemplate;
            UpdateSetTemplate_ApplyPending();
        }

        /// <summary>
        /// Every guard must pass: a pending template that is still the current one, loaded detail,
        /// a recorded set type equal to the template's, and a feature pick list. Otherwise it stays
        /// pending and is retried from AfterLoadSetDetail and after button refreshes. Pending is
        /// cleared before the detail is applied so that a reload request can set it again.
        /// </summary>
        internal void UpdateSetTemplate_ApplyPending()
        {
            if (m_PendingTemplate == null) return;
            if (DeviceDetailModel == null) return;
            if (m_lastSetTypeModel == null) return;
            if (m_PendingTemplate != m_SetTemplate) return;
            if (m_SetTemplate.DTO.SetTypeGUID != m_lastSetTypeModel.SetTypeDTO.GUID) return;
            if (SetDeviceFeatures?.PickList == null) return;
            m_PendingTemplate = null;

            // When neither the CALTETIX nor the Cisco detail was applied, a non-null marker means an
            // installation type was requested and the detail will reload. Buttons and features
            // then wait for that reload, which calls back through AfterLoadSetDetail.
            if (!ApplyTemplateDetail())
            {
                if (m_PendingTemplate != null) return;
            }

            // Buttons get the template after the detail fields, and device features last.
            foreach (var buttonVM in ButtonList)
            {
                buttonVM.UpdateSetTemplate(m_SetTemplate, FeaturePickList);
            }

            SetDeviceFeatures.ApplyTemplateFeatures(m_SetTemplate.DeviceFeatures);
        }
        /// <summary>
        /// Marks the template pending again before asking the detail editor to load the given
        /// installation type, so the reload can finish the application.
        /// </summary>
        private void SetInstallationType(string typeFieldKey)
        {
            m_PendingTemplate = m_SetTemplate;
            ItemSelectedEventArgs ie = new ItemSelectedEventArgs();
            ie.SelectedItem = new OptionSetItem();
            ie.SelectedItem.Value = typeFieldKey;
            DetailEditControl.MetaEditManager.OnLoadParameterSelected(this, ie);
        }

        /// <summary>
        /// Only the set type field of the primary record is taken from the template.
        /// </summary>
        private void ApplyTemplatePrimaryData()
        {
            //... primary set
            var schemaSet = new Unique.DTO.Table.StandardSetDevice.SchemaName();
            ApplyEditorFieldValue(PrimarySetEditor, schemaSet.TableOrViewName(), schemaSet.FnSetTypeGUID(), m_SetTemplate.DTO.SetTypeGUID);
        }

        /// <summary>
        /// CALTETIX detail is tried first; the Cisco detail is tried only when the CALTETIX device
        /// template is absent or the detail editor is missing.
        /// </summary>
        private bool ApplyTemplateDetail()
        {
            if (ApplyTemplateDetail_CALTETIX()) return true;
            if (ApplyTemplateDetail_Cisco()) return true;
            return false;
        }

        private void ApplyTemplateDetail__FieldValue(string tableName, string fieldName, object newValue, string translationText = null)
        {
            ApplyEditorFieldValue(DetailEditControl, tableName, fieldName, newValue, translationText);
        }

        /// <summary>
        /// The GUID value is sent with the template's display text as TranslationText, and plain
        /// values are sent with none. Whether the value is accepted is left to the edit control.
        /// </summary>
        private void ApplyEditorFieldValue(IMetaEditControl editControl, string tableName, string fieldName, object newValue, string translationText = null)
        {
            ApplyValueEventArgs applyArgs = new ApplyValueEventArgs();
            applyArgs.RelatedTable = tableName;
            applyArgs.RelatedField = fieldName;
            applyArgs.NewValue = newValue;
            applyArgs.TranslationText = translationText;

            editControl.TryApplyValue(applyArgs);
        }

        /// <summary>
        /// Reloads the template when the set's template GUID differs from the last one seen. On the
        /// first call the old value is null, so a set with a template loads it, while a set without
        /// one compares null with null and loads nothing.
        /// </summary>
        public void DataChanged()
        {
            var oldValue = m_lastSetDTO;
            var newValue = GetSetDTO();
            m_lastSetDTO = newValue;

            if (newValue?.StandardSetTemplateGUID != oldValue?.StandardSetTemplateGUID)
            {
                //... load new template details
                m_templateCache.LoadTemplate(this);
            }
        }
        private StandardSetDevice.DTOBasic m_lastSetDTO;
        private static FeaturePickListClientCache m_featureCache;
        static SetTemplateClientCache m_templateCache;
        private SetTypeDataModel m_lastSetTypeModel = null;

        public Guid TryGetCALTETIXStationGuid()
        {
            if (DeviceDetailModel == null) return Guid.Empty;

            return Guid.Empty;
        }

        /// <summary>
        /// For a feature in a section, the user chooses between removing the feature or the whole
        /// section, and any result other than the second option, including cancelling, removes just
        /// the feature. A new feature with no feature code is left where it is. Otherwise it is
        /// removed from the device features when it has no button GUID, or from the matching
        /// button's feature set.
        /// </summary>
        public void DeleteFeature(FeatureDataModel featureItem)
        {
            bool deleteSection = false;
            Guid? sectionGuid = featureItem?.Selection?.SwitchFeatureCodeDTO?.SwitchFeatureSectionGUID;
            if (sectionGuid != null)
            {
                List<OptionSetItem> lstOption = new List<OptionSetItem>();
                lstOption.Add(new OptionSetItem("Delete Feature Only"));
                lstOption.Add(new OptionSetItem("Delete Entire Section"));
                OptionSetItem itemResult = FrmOptionSet.ShowNewOptions(lstOption, "Choose Delete Action", true);

                deleteSection = (itemResult == lstOption[1]);
            }

            if (deleteSection)
            {
                SetDeviceFeatures.DeleteSection(sectionGuid.Value);
            }
            else
            {
                if (!featureItem.IsNew || (featureItem.DTO.SwitchFeatureCodeGUID != null && featureItem.DTO.SwitchFeatureCodeGUID != Guid.Empty))
                {
                    if ((featureItem.DTO.StandardButtonGUID ?? Guid.Empty) == Guid.Empty)
                    {
                        DeleteFeature(SetDeviceFeatures, featureItem);
                    }
                    else
                    {
                        foreach (var buttonItem in ButtonList)
                        {
                            if (buttonItem.Data.DTO.GUID == featureItem.DTO.StandardButtonGUID)
                            {
                                DeleteFeature(buttonItem.Data.FeatureSet, featureItem);
                                break;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Only a feature actually found in the set is touched. Saved features are flagged deleted
        /// and kept in DeletedFeatureList so the save can include them, while new ones are simply
        /// dropped.
        /// </summary>
        private void DeleteFeature(FeatureSetDataModel featureSet, FeatureDataModel featureItem)
        {
            if (featureSet.Features.Remove(featureItem))
            {
                if (!featureItem.IsNew)
                {
                    featureItem.IsDeleted = true;
                    featureSet.DeletedFeatureList.Add(featureItem);
                }
            }
        }

        #region Do Template - Cisco EndUser
        /// <summary>
        /// The six phone sub-groups are applied only after the phone record itself applies;
        /// otherwise the CTI route point template is tried.
        /// </summary>
        private bool ApplyTemplateDetail_Cisco()
        {
            if (ApplyTemplateDetail_CiscoPhone())
            {
                ApplyTemplateDetail_CiscoCertificationAuthorityProxyFunctionInformationGroup();
                ApplyTemplateDetail_CiscoProtocolSpecificInformationGroup();
                ApplyTemplateDetail_CiscoDeviceInformationGroup();
                ApplyTemplateDetail_CiscoDoNotDisturbGroup();
                ApplyTemplateDetail_CiscoMlppAndConfidentialAccessLevelInformationGroup();
                ApplyTemplateDetail_CiscoProductSpecificConfigurationLayoutGroup();
                return true;
            }

            if (ApplyTemplateDetail_CiscoCtiPhone())
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// For a new record with no phone sub-model, the "Phone" installation type is requested and
        /// false is returned, so UpdateSetTemplate_ApplyPending waits for the reload. Existing
        /// records skip this check.
        /// </summary>
        private bool ApplyTemplateDetail_CiscoPhone()
        {
            StandardSetTemplateCiscoPhone.DTOBasic templatePhone = m_SetTemplate?.Cisco?.TemplateCiscoPhoneDTO;
            if (templatePhone == null) return false;
            if (DetailEditControl == null) return false;

            var schemaName = new CiscoPhone.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoPhone.DTOBasic phone = m_SetTemplate.Cisco.CiscoPhoneDTO;
            if (SetDeviceIsNew())
            {
                var phoneModel = Unique.Framework.ModelStateUtil.GetSubModelByTable(DeviceDetailModel, tableName, false);
                if (phoneModel == null)
                {
                    SetInstallationType("Phone");
                    return false;
                }
            }
            //... cisco phone
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPhoneModelGUID(), phone.PhoneModelGUID, templatePhone.PhoneModelName);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPhoneTemplateGUID(), phone.PhoneTemplateGUID, templatePhone.PhoneTemplateName);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCUCMMiscellaneous1(), phone.CUCMMiscellaneous1);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCUCMMiscellaneous2(), phone.CUCMMiscellaneous2);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCUCMMiscellaneous3(), phone.CUCMMiscellaneous3);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCUCMMiscellaneous4(), phone.CUCMMiscellaneous4);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCUCMMiscellaneous5(), phone.CUCMMiscellaneous5);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDeviceClass(), phone.DeviceClass);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDevicePool(), phone.DevicePool);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnProtocol(), phone.Protocol);

            return true;
        }
        /// <summary>
        /// Each group method returns quietly when the template has no data for that group or no
        /// detail editor exists. Lookup fields send the GUID with the template's display text, and
        /// plain fields send only the value.
        /// </summary>
        private void ApplyTemplateDetail_CiscoCertificationAuthorityProxyFunctionInformationGroup()
        {
            StandardSetTemplateCiscoPhoneCertificationAuthorityProxy.DTOBasic templateInfo = m_SetTemplate?.Cisco?.TemplateCiscoCertificationAuthorityProxyDTO;
            if (templateInfo == null) return;
            if (DetailEditControl == null) return;

            var schemaName = new CiscoCertificationAuthorityProxyFunctionInformationGroup.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoCertificationAuthorityProxyFunctionInformationGroup.DTOBasic info = m_SetTemplate.Cisco.CiscoCertificationAuthorityProxyFunctionInformationGroupDTO;
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAuthenticationModeGuid(), info.AuthenticationModeGuid, templateInfo.AuthenticationMode);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCertificationOperationGuid(), info.CertificationOperationGuid, templateInfo.CertificateOperation);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnECKeySizeGuid(), info.ECKeySizeGuid, templateInfo.ECKeySize);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRSAKeySizeGuid(), info.RSAKeySizeGuid, templateInfo.RSAKeySize);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAuthenticationString(), info.AuthenticationString);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCertificateOperationStatus(), info.CertificateOperationStatus);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnKeyOrder(), info.KeyOrder);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnNote(), info.Note);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnOperationCompletesBy(), info.OperationCompletesBy);
        }
        private void ApplyTemplateDetail_CiscoProtocolSpecificInformationGroup()
        {
            StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup.DTOBasic templateInfo = m_SetTemplate?.Cisco?.TemplateCiscoProtocolSpecificInformationGroupDTO;
            if (templateInfo == null) return;
            if (DetailEditControl == null) return;

            var schemaName = new CiscoProtocolSpecificInformationGroup.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoProtocolSpecificInformationGroup.DTOBasic info = m_SetTemplate.Cisco.CiscoProtocolSpecificInformationGroupDTO;
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDeviceSecurityProfileGuid(), info.DeviceSecurityProfileGuid, templateInfo.DeviceSecurityProfile);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPacketCaptureModeGuid(), info.PacketCaptureModeGuid, templateInfo.PacketCaptureMode);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnReroutingCallingSearchSpaceGuid(), info.ReroutingCallingSearchSpaceGuid, templateInfo.ReroutingCallingSearchSpace);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSubscribeCallingSearchSpaceGuid(), info.SubscribeCallingSearchSpaceGuid, templateInfo.SubscribeCallingSearchSpace);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPresenceGroupGuid(), info.PresenceGroupGuid, templateInfo.BLFPresenceGroup);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCiscoUserGuid(), info.CiscoUserGuid);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMediaTerminationPointRequired(), info.MediaTerminationPointRequired);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMtpPreferredOriginatingCodec(), info.MtpPreferredOriginatingCodec);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPacketCaptureDuration(), info.PacketCaptureDuration);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRequireDtmfReception(), info.RequireDtmfReception);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRFC2833Disabled(), info.RFC2833Disabled);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSipDialRules(), info.SipDialRules);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSipProfile(), info.SipProfile);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUnattendedPort(), info.UnattendedPort);
        }
        private void ApplyTemplateDetail_CiscoDeviceInformationGroup()
        {
            StandardSetTemplateCiscoPhoneDeviceInformationGroup.DTOBasic templateInfo = m_SetTemplate?.Cisco?.TemplateCiscoDeviceInformationGroupDTO;
            if (templateInfo == null) return;
            if (DetailEditControl == null) return;

            var schemaName = new CiscoDeviceInformationGroup.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoDeviceInformationGroup.DTOBasic info = m_SetTemplate.Cisco.CiscoDeviceInformationGroupDTO;
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAARCallingSearchSpaceGuid(), info.AARCallingSearchSpaceGuid, templateInfo.AARCallingSearchSpace);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAARGroupGuid(), info.AARGroupGuid, templateInfo.AARGroup);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCallingSearchSpaceGuid(), info.CallingSearchSpaceGuid, templateInfo.CallingSearchSpace);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCommonDeviceConfigurationGuid(), info.CommonDeviceConfigurationGuid, templateInfo.CommonDeviceConfiguration);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCommonPhoneProfileGuid(), info.CommonPhoneProfileGuid, templateInfo.CommonPhoneProfile);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDevicePoolGuid(), info.DevicePoolGuid, templateInfo.DevicePool);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnGeolocationGuid(), info.GeolocationGuid, templateInfo.GeoLocation);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLocationGuid(), info.LocationGuid, templateInfo.Location);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMediaResourceGroupListGuid(), info.MediaResourceGroupListGuid, templateInfo.MediaResourceGroupList);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnNetworkHoldMohAudioSourceGuid(), info.NetworkHoldMohAudioSourceGuid, templateInfo.NetworkHoldMOHAudioSource);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnNetworkLocaleGuid(), info.NetworkLocaleGuid, templateInfo.NetworkLocale);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnOwnerUserIdGuid(), info.OwnerUserIdGuid, templateInfo.OwnerUserId);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnServicesProvisioningGuid(), info.ServicesProvisioningGuid, templateInfo.ServicesProvisioning);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSingleButtonBargeGuid(), info.SingleButtonBargeGuid, templateInfo.SingleButtonBarge);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSoftkeyTemplateGuid(), info.SoftkeyTemplateGuid, templateInfo.SoftkeyTemplate);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUserHoldMohAudioSourceGuid(), info.UserHoldMohAudioSourceGuid, templateInfo.UserHoldMOHAudioSource);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUserLocaleGuid(), info.UserLocaleGuid, templateInfo.UserLocale);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAllowControlofDevicefromCTI(), info.AllowControlofDevicefromCTI);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAlwaysUsePrimeLine(), info.AlwaysUsePrimeLine);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAlwaysUsePrimeLineforVoiceMessage(), info.AlwaysUsePrimeLineforVoiceMessage);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnBLFAudibleAlertSettingPhoneBusy(), info.BLFAudibleAlertSettingPhoneBusy);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnBLFAudibleAlertSettingPhoneIdle(), info.BLFAudibleAlertSettingPhoneIdle);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnBuiltInBridge(), info.BuiltInBridge);

            // These two fields are applied only when the template gives a value, so a template
            // without one leaves the record's current setting alone.
            if (templateInfo.DeviceIsEnabled != null)
            {
                ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDeviceIsEnabled(), info.DeviceIsEnabled);
            }

            if (templateInfo.DeviceIsTrusted != null)
            {
                ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDeviceIsTrusted(), info.DeviceIsTrusted);
            }

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDeviceMobilityMode(), info.DeviceMobilityMode);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnJoinAcrossLines(), info.JoinAcrossLines);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLoggedIntoHuntGroup(), info.LoggedIntoHuntGroup);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnOwner(), info.Owner);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPhoneLoadName(), info.PhoneLoadName);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPhonePersonalization(), info.PhonePersonalization);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPrivacy(), info.Privacy);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnProtectedDevice(), info.ProtectedDevice);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRemoteDevice(), info.RemoteDevice);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRequireOffPremiseLocation(), info.RequireOffPremiseLocation);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUserTrustedRelayPoint(), info.UserTrustedRelayPoint);
        }
        private void ApplyTemplateDetail_CiscoDoNotDisturbGroup()
        {
            StandardSetTemplateCiscoPhoneDoNotDisturbGroup.DTOBasic templateInfo = m_SetTemplate?.Cisco?.TemplateCiscoDoNotDisturbGroupDTO;
            if (templateInfo == null) return;
            if (DetailEditControl == null) return;

            var schemaName = new CiscoDoNotDisturbGroup.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoDoNotDisturbGroup.DTOBasic info = m_SetTemplate.Cisco.CiscoDoNotDisturbGroupDTO;
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDndIncomingCallAlertGuid(), info.DndIncomingCallAlertGuid, templateInfo.DNDIncomingCallAlert);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDndOptionGuid(), info.DndOptionGuid, templateInfo.DNDOption);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDoNotDisturb(), info.DoNotDisturb);
        }

        private void ApplyTemplateDetail_CiscoMlppAndConfidentialAccessLevelInformationGroup()
        {
            StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.DTOBasic templateInfo = m_SetTemplate?.Cisco?.TemplateCiscoMlppAndConfidentialAccessLevelDTO;
            if (templateInfo == null) return;
            if (DetailEditControl == null) return;

            var schemaName = new CiscoMlppAndConfidentialAccessLevelInformationGroup.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoMlppAndConfidentialAccessLevelInformationGroup.DTOBasic info = m_SetTemplate.Cisco.CiscoMlppAndConfidentialAccessLevelInformationGroupDTO;
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnConfidentialAccessLevelGuid(), info.ConfidentialAccessLevelGuid, templateInfo.ConfidentialAccessLevel);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMlppDomainGuid(), info.MlppDomainGuid, templateInfo.MLPPDomain);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMlppIndicationGuid(), info.MlppIndicationGuid, templateInfo.MLPPIndication);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMlppPreemptionGuid(), info.MlppPreemptionGuid, templateInfo.MLPPPreemption);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnConfidentialAccessMode(), info.ConfidentialAccessMode);
        }

        /// <summary>
        /// Every field in this group is a plain value, so none carries translation text.
        /// </summary>
        private void ApplyTemplateDetail_CiscoProductSpecificConfigurationLayoutGroup()
        {
            StandardSetTemplateCiscoPhoneProductSpecificConfiguration.DTOBasic templateInfo = m_SetTemplate?.Cisco?.TemplateCiscoProductSpecificConfigurationDTO;
            if (templateInfo == null) return;
            if (DetailEditControl == null) return;

            var schemaName = new CiscoProductSpecificConfigurationLayoutGroup.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoProductSpecificConfigurationLayoutGroup.DTOBasic info = m_SetTemplate.Cisco.CiscoProductSpecificConfigurationLayoutGroupDTO;
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAdvertiseG722Codec(), info.AdvertiseG722Codec);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAuthentication802dot1x(), info.Authentication802dot1x);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAutoCallSelect(), info.AutoCallSelect);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnAutoLineSelect(), info.AutoLineSelect);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCiscoDiscoveryProtocolPCPort(), info.CiscoDiscoveryProtocolPCPort);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCiscoDiscoveryProtocolSwitchPort(), info.CiscoDiscoveryProtocolSwitchPort);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCustomerSupportUse(), info.CustomerSupportUse);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDaysDisplayNotActive(), info.DaysDisplayNotActive);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDetectUnifiedCMConnectionFailure(), info.DetectUnifiedCMConnectionFailure);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDisableSpeakerphone(), info.DisableSpeakerphone);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDisableSpeakerphoneandHeadset(), info.DisableSpeakerphoneandHeadset);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDisplayIdleTimeout(), info.DisplayIdleTimeout);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDisplayOnDuration(), info.DisplayOnDuration);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDisplayOnTime(), info.DisplayOnTime);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDisplayOnWhenIncomingCall(), info.DisplayOnWhenIncomingCall);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnGratuitousArp(), info.GratuitousArp);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnHeadsetSidetoneLevel(), info.HeadsetSidetoneLevel);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnHTTPSServer(), info.HTTPSServer);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnIPv6LoadServer(), info.IPv6LoadServer);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnIPv6LogServer(), info.IPv6LogServer);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLinkLayerDiscoveryProtocolPCPort(), info.LinkLayerDiscoveryProtocolPCPort);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLinkLayerDiscoveryProtocolSwitchPort(), info.LinkLayerDiscoveryProtocolSwitchPort);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLLDPAssetID(), info.LLDPAssetID);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLLDPPowerPriority(), info.LLDPPowerPriority);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLoadServer(), info.LoadServer);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLoggingDisplay(), info.LoggingDisplay);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLoginAccess(), info.LoginAccess);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLogServer(), info.LogServer);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMinimumRingVolume(), info.MinimumRingVolume);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMoreSoftkeyTimer(), info.MoreSoftkeyTimer);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPCPort(), info.PCPort);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPCVoiceVlanAccess(), info.PCVoiceVlanAccess);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnPeerFirmwareSharing(), info.PeerFirmwareSharing);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRecordingTone(), info.RecordingTone);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRecordingToneDuration(), info.RecordingToneDuration);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRecordingToneLocalVolume(), info.RecordingToneLocalVolume);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRecordingToneRemoteVolume(), info.RecordingToneRemoteVolume);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnRTCP(), info.RTCP);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSettingsAccess(), info.SettingsAccess);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSpanToPcPort(), info.SpanToPcPort);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSRTCP80bit(), info.SRTCP80bit);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSSHAccess(), info.SSHAccess);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnSwitchPortRemoteConfiguration(), info.SwitchPortRemoteConfiguration);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnWebAccess(), info.WebAccess);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnWidebandHandset(), info.WidebandHandset);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnWidebandHandsetUIControl(), info.WidebandHandsetUIControl);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnWidebandHeadset(), info.WidebandHeadset);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnWidebandHeadsetUIControl(), info.WidebandHeadsetUIControl);
        }
        #endregion

        #region CTI CallCenter
        /// <summary>
        /// Follows the same pattern as the phone method, requesting the "CTI Route Point"
        /// installation type for a new record whose detail lacks that sub-model.
        /// </summary>
        private bool ApplyTemplateDetail_CiscoCtiPhone()
        {
            StandardSetTemplateCiscoCtiPhone.DTOBasic templatePhone = m_SetTemplate?.Cisco?.TemplateCiscoCtiPhoneDTO;
            if (templatePhone == null) return false;
            if (DetailEditControl == null) return false;

            var schemaName = new CiscoCtiRoutePoint.SchemaName();
            string tableName = schemaName.TableOrViewName();

            CiscoCtiRoutePoint.DTOBasic phone = m_SetTemplate.Cisco.CiscoCtiPhoneDTO;
            if (SetDeviceIsNew())
            {
                var phoneModel = Unique.Framework.ModelStateUtil.GetSubModelByTable(DeviceDetailModel, tableName, false);
                if (phoneModel == null)
                {
                    SetInstallationType("CTI Route Point");
                    return false;
                }
            }

            //... cisco phone
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCallingPartyTransformationCssGuid(), phone.CallingPartyTransformationCssGuid, templatePhone.CallingPartyTransformationCallingSearchSpace);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCallingSearchSpaceGuid(), phone.CallingSearchSpaceGuid, templatePhone.CallingSearchSpace);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCommonDeviceConfigurationGuid(), phone.CommonDeviceConfigurationGuid, templatePhone.CommonDeviceConfiguration);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnDevicePoolGuid(), phone.DevicePoolGuid, templatePhone.DevicePool);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnGeolocationGuid(), phone.GeolocationGuid, templatePhone.GeoLocation);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnLocationGuid(), phone.LocationGuid, templatePhone.Location);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnMediaResourceGroupListGuid(), phone.MediaResourceGroupListGuid, templatePhone.MediaResourceGroupList);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnNetworkHoldMohAudioSourceGuid(), phone.NetworkHoldMohAudioSourceGuid, templatePhone.NetworkHoldMOHAudioSource);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUserHoldMohAudioSourceGuid(), phone.UserHoldMohAudioSourceGuid, templatePhone.UserHoldMOHAudioSource);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUserLocaleGuid(), phone.UserLocaleGuid, templatePhone.UserLocale);

            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCTIMiscellaneous1(), phone.CTIMiscellaneous1);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCTIMiscellaneous2(), phone.CTIMiscellaneous2);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCTIMiscellaneous3(), phone.CTIMiscellaneous3);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCTIMiscellaneous4(), phone.CTIMiscellaneous4);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnCTIMiscellaneous5(), phone.CTIMiscellaneous5);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUseDevicePoolCallingPartyTransformationCSS(), phone.UseDevicePoolCallingPartyTransformationCSS);
            ApplyTemplateDetail__FieldValue(tableName, schemaName.FnUseTrustedRelayPoint(), phone.UseTrustedRelayPoint);

            return true;
        }
        #endregion
        #endregion
        #region Do Template - CALTETIX
        /// <summary>
        /// The station part is applied only when the device part was applied.
        /// </summary>
        private bool ApplyTemplateDetail_CALTETIX()
        {
            if (!ApplyTemplateDetail_CaltetixDevice()) return false;
            ApplyTemplateDetail_CaltetixStation();
            return true;
        }

        private bool ApplyTemplateDetail_CaltetixDevice()
        {
            StandardSetTemplateCALTETIXDevice.DTOBasic templateCALTETIXDevice = m_SetTemplate?.CALTETIX?.CaltetixDeviceTemplate;
            if (templateCALTETIXDevice == null) return false;
            if (DetailEditControl == null) return false;

            var caltetixDevice = new CALTETIXDevice.SchemaName();
            string nDeviceTable = caltetixDevice.TableOrViewName();
            CALTETIXDevice.DTOBasic nd = m_SetTemplate.CALTETIX.CaltetixDeviceDTO;

            ApplyTemplateDetail__FieldValue(nDeviceTable, caltetixDevice.FnCALTETIXLanGUID(), nd.CALTETIXLanGUID, templateCALTETIXDevice.NECLANID);
            ApplyTemplateDetail__FieldValue(nDeviceTable, caltetixDevice.FnCALTETIXSetTypeGUID(), nd.CALTETIXSetTypeGUID, templateCALTETIXDevice.CALTETIXSetTypeName);

            ApplyTemplateDetail__FieldValue(nDeviceTable, caltetixDevice.FnCALTETIXDeviceConfigured(), nd.CALTETIXDeviceConfigured);
            ApplyTemplateDetail__FieldValue(nDeviceTable, caltetixDevice.FnCALTETIXDeviceDescription(), nd.CALTETIXDeviceDescription);
            ApplyTemplateDetail__FieldValue(nDeviceTable, caltetixDevice.FnCALTETIXDeviceSoftwareVersion(), nd.CALTETIXDeviceSoftwareVersion);
            ApplyTemplateDetail__FieldValue(nDeviceTable, caltetixDevice.FnCALTETIXDeviceType(), nd.CALTETIXDeviceType);

            return true;
        }

        private void ApplyTemplateDetail_CaltetixStation()
        {
            StandardSetTemplateCALTETIXStation.DTOBasic templateCALTETIXStation = m_SetTemplate?.CALTETIX?.CaltetixStationTemplate;
            if (templateCALTETIXStation == null) return;
            if (DetailEditControl == null) return;

            var caltetixStation = new CALTETIXStation.SchemaName();
            string nStationTable = caltetixStation.TableOrViewName();
            CALTETIXStation.DTOBasic ns = m_SetTemplate.CALTETIX.CaltetixStationDTO;

            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXPickupGroupGUID(), ns.CALTETIXPickupGroupGUID, templateCALTETIXStation.CALTETIXPickupGroupName);
            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXProfileGUID(), ns.CALTETIXProfileGUID, templateCALTETIXStation.CALTETIXProfileName);
            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXTelephonyAreaGUID(), ns.CALTETIXTelephonyAreaGUID, templateCALTETIXStation.CALTETIXTelephonyAreaName);
            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXZoneGUID(), ns.CALTETIXZoneGUID, templateCALTETIXStation.CALTETIXZoneName);

            // The port is taken from the station template itself, and only when that template sets
            // one.
            if (templateCALTETIXStation.CALTETIXPort != null)
            {
                ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXPort(), templateCALTETIXStation.CALTETIXPort.Value);
            }

            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXStationDropLoopCurrent(), ns.CALTETIXStationDropLoopCurrent);
            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXStationHotDeskEnabled(), ns.CALTETIXStationHotDeskEnabled);
            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXStationInService(), ns.CALTETIXStationInService);
            ApplyTemplateDetail__FieldValue(nStationTable, caltetixStation.FnCALTETIXStationStutterDialTone(), ns.CALTETIXStationStutterDialTone);
        }

        #endregion

        /// <summary>
        /// NewTemplate and UpdateTemplate drive template create, update and delete, SaveDevice
        /// drives SaveChanges, and LoadTemplate is handled by the validation rules above; the
        /// option decides set type, template and directory checks, deleted-button handling and
        /// whether the schedule is attached.
        /// </summary>
        public enum SetSaveOption
        {
            NewTemplate,
            UpdateTemplate,
            SaveDevice,
            LoadTemplate
        }
    }
}
