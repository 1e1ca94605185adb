/*
 * Builds the LoadPendingSyncRuntime request for one switch and runs it in one of three ways. Load
 * can send it asynchronously with a completion delegate, or synchronously and then call the same
 * delegate. LoadNow sends it synchronously and returns a PendingRunSettings built from the
 * response.
 */
using System;
using System.Windows;
using Unique.CoreBase.Root.Interfaces;
using Unique.DTO.Table.CiscoDevicePool;
using Unique.Framework.Logging.Model;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    public class PendingRunSettingsLoader
    {
        private static ModelState BuildModelState(Guid switchGUID)
        {
            ModelState modelState = new ModelState("StandardSetDevice.LIST.LoadPendingSyncRuntime");
            modelState.HashTable["SwitchGUID"] = switchGUID;
            return modelState;
        }

        public static void Load(object sender, bool p_loadAsync, Guid switchGUID, TransferControlAsyncCompleted completedDelegate)
        {
            ModelState modelState = BuildModelState(switchGUID);

            // Both branches hand the delegate the filled ModelState, so one handler serves either
            // mode. In the synchronous branch a failing transfer throws before the delegate runs.
            if (p_loadAsync)
            {
                WinController.TransferControlAsync(ref modelState, completedDelegate);
            }
            else
            {
                WinController.TransferControl(ref modelState);
                completedDelegate(sender, modelState);
            }
        }

        public static PendingRunSettings LoadNow(Guid switchGUID)
        {
            ModelState modelState = BuildModelState(switchGUID);
            WinController.TransferControl(ref modelState);
            // The response is parsed right after the call, and any error from the transfer goes to
            // the caller.
            return PendingRunSettings.NewFromModelState(modelState);
        }
    }
}
