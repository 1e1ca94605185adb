using System;
using System.Collections.Generic;
using System.Text;
using Unique.Framework.CESService;
using Unique.Framework.Security.Model;
using Unique.SwitchAPI.Foundation.Switch;
using Unique.Utilities;
using NotificationLevel = Unique.DTO.Table.ServiceManagerLogging.NotificationLevel;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// The Cisco switch sync service (WindowService.CiscoSwitchSync, and CiscoChangesOnlySwitchSync for
    /// the changes-only run): for each Unified CM switch its change queue decides whether and
    /// which phones to sync (ChangeManager), and its phone list is read. The conversation with the
    /// switch (the change queue, the phone list) stops at the device, which can't be reached from this
    /// build; a switch that fails is logged and the next one synced, and the failures are reported in
    /// the model state.
    /// </summary>
    public class CiscoSync
    {
        private const string ChangesOnlyActionKey = "WindowService.CiscoChangesOnlySwitchSync";

        public static void ManageSync(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            bool changesOnlyService = p_modelState.ActionKey == ChangesOnlyActionKey;
            List<SwitchInstance> switches = SwitchDataManager<SwitchInstance>.DoGetSwitches(DTO.Table.Switch.SwitchType.Unified_Communications_Manager, p_modelState);
            StringBuilder errors = new StringBuilder();
            foreach (SwitchInstance mySwitch in switches)
            {
                mySwitch.ServiceLogHelper = new ServiceLogHelper(p_modelState, isFirst: switches.IndexOf(mySwitch) == 0);
                try
                {
                    SyncSwitch(mySwitch, changesOnlyService);
                }
                catch (Exception ex)
                {
                    mySwitch.LogCESMessage("Error syncing the Cisco switch " + mySwitch.Name + ": " + ex.Message, NotificationLevel.Minimal);
                    errors.AppendLine(mySwitch.Name + ": " + ex.Message);
                }
            }
            if (errors.Length > 0)
                p_modelState.Exception = new UniqueException(errors.ToString().TrimEnd());
        }

        private static void SyncSwitch(SwitchInstance mySwitch, bool changesOnlyService)
        {
            mySwitch.LogCESMessage("Beginning the Cisco sync of the switch " + mySwitch.Name + ".", NotificationLevel.Minimal);
            ChangeManager changeManager = new ChangeManager(mySwitch);
            changeManager.Initialize(changesOnlyService);
            if (changesOnlyService && !changeManager.ShouldRunSync())
            {
                // A skipped run still stores where the switch's queue stands, so the next run syncs by changes.
                changeManager.UpdateStoredQueueInfoWhenOutOfSyncWithSwitchQueueInfo();
                mySwitch.LogCESMessage(mySwitch.Name + ": no changes to sync.", NotificationLevel.Minimal);
                return;
            }
            // The phones to sync are those of the switch's phone list that the change queue lets
            // through (ChangeManager.ShouldSyncRecord), each read from the switch in turn.
            bool verifyGatewayFound = false;
            SwitchQuery.QueryPhoneListForSync(mySwitch, ref verifyGatewayFound);
        }
    }
}
