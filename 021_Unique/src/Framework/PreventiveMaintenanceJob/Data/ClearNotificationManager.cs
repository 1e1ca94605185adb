/*
 * Owns one ClearNotificationCommand: the constructor creates it, DoClear uses it and DoDispose
 * disposes it and sets the field to null. DoClear reads the job GUID from the model state's "GUID"
 * entry, runs the update and discards the affected-row count.
 */
using System;
using Unique.Utilities;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    public class ClearNotificationManager : Unique.Utilities.BaseClass.DisposableBase
    {
        #region " Commands "

        ClearNotificationCommand CmdClearNotification = null;

        #endregion
        public ClearNotificationManager()
        {
            InitCommands();
        }

        public void DoClear(ModelState p_modelState)
        {
            Guid guidJob = GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]);
            CmdClearNotification.ClearNotification(guidJob);
        }


        private void InitCommands()
        {
            CmdClearNotification = new ClearNotificationCommand();
        }

        private void DisposeCommands()
        {
            ObjectHelper.DisposeExistingObject(CmdClearNotification);
            CmdClearNotification = null;
        }

        protected override void DoDispose()
        {
            DisposeCommands();
        }
    }
}
