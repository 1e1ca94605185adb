using System;
using Unique.CAIRS.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SwitchSyncScheduleMain;
using Unique.Utilities;
using ScheduleDTO = Unique.DTO.Table.SwitchSyncScheduleMain.DTOBasic;
using ScheduleSchema = Unique.DTO.Table.SwitchSyncScheduleMain.SchemaDef;

namespace Unique.Framework.Logging.Model
{
    /// <summary>
    /// How pending (local) changes of a switch are run: what the switch's sync schedule
    /// (SwitchSyncScheduleMain) says about local changes and on-demand syncs, and whether the user
    /// asked to sync now. The server loads them into a model state (action
    /// StandardSetDevice.LIST.LoadPendingSyncRuntime); the client reads them back, may set
    /// ShouldSyncNow and sends them with the sync request, where the server reads them again.
    /// They travel in the model state under StateItems.Metadata.PendingRunSettings.
    /// </summary>
    [Serializable]
    public class PendingRunSettings
    {
        public Guid SwitchGUID { get; set; }
        public SyncLocalChangeOption SyncLocalChange { get; set; }
        public SyncOnDemandOption SyncOnDemand { get; set; }
        /// <summary>
        /// The user's choice to send the pending changes to the switch at once.
        /// </summary>
        public bool ShouldSyncNow { get; set; }

        /// <summary>
        /// Local changes go to the switch unless the schedule overwrites them from the switch.
        /// </summary>
        public bool ResolveAllowUpdateSwitch()
        {
            return SyncLocalChange != SyncLocalChangeOption.Overwrite_Local_Changes_From_Switch;
        }

        public bool ResolveIsSwitchUpdateAutomatic()
        {
            return SyncLocalChange == SyncLocalChangeOption.Automatically_Update_Switch_with_Local_Changes;
        }

        public void SetInModelState(ModelState modelState)
        {
            modelState.HashTable[StateItems.Metadata.PendingRunSettings] = this;
        }

        /// <summary>
        /// The settings held by the model state; a switch with no settings in it gets the schedule
        /// defaults (local changes overwritten from the switch, no sync now).
        /// </summary>
        public static PendingRunSettings GetFromModelState(ModelState modelState)
        {
            PendingRunSettings settings = modelState.HashTable[StateItems.Metadata.PendingRunSettings] as PendingRunSettings;
            return settings ?? new PendingRunSettings();
        }

        /// <summary>
        /// A copy of the settings held by the model state, so each caller changes its own.
        /// </summary>
        public static PendingRunSettings NewFromModelState(ModelState modelState)
        {
            PendingRunSettings stored = GetFromModelState(modelState);
            return new PendingRunSettings
            {
                SwitchGUID = stored.SwitchGUID,
                SyncLocalChange = stored.SyncLocalChange,
                SyncOnDemand = stored.SyncOnDemand,
                ShouldSyncNow = stored.ShouldSyncNow
            };
        }

        /// <summary>
        /// Server side: reads the sync schedule of the switch named by "SwitchGUID" and puts its
        /// settings in the model state. A switch with no schedule row gets the schedule defaults.
        /// </summary>
        public static void LoadIntoModelState(ModelState modelState)
        {
            Guid switchGuid = GuidHelper.ObjectToGuid(modelState.HashTable["SwitchGUID"]);
            ScheduleDTO schedule = StandardLoadByRelatedGuid<ScheduleDTO>.DoTryLoadFirst(switchGuid, ScheduleSchema.FdSwitchGUID) ?? new ScheduleDTO();

            PendingRunSettings settings = new PendingRunSettings
            {
                SwitchGUID = switchGuid,
                SyncLocalChange = (SyncLocalChangeOption)schedule.SyncLocalChange,
                SyncOnDemand = (SyncOnDemandOption)schedule.SyncOnDemand
            };
            settings.SetInModelState(modelState);
        }
    }
}
