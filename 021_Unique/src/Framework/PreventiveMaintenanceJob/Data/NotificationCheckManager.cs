/*
 * Owns one LoadPendingNotificationCommand: the constructor creates it and DoDispose disposes it.
 * DoCheck loads the pending notifications and writes the list into the given model state. This
 * replaces any list already stored there, and nothing is returned.
 */
using Unique.Framework.PreventiveMaintenanceJob.Model;
using Unique.Utilities;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    public class NotificationCheckManager : Unique.Utilities.BaseClass.DisposableBase
    {
        #region " Commands "
        LoadPendingNotificationCommand CmdLoadPendingNotification = null;
        #endregion
        public NotificationCheckManager()
        {
            InitCommands();
        }
        public void DoCheck(ModelState p_modelState)
        {
            // The helper wraps p_modelState, so setting Notifications stores the list in the
            // caller's state object.
            var model = new CheckNotificationModelHelper(p_modelState);
            model.Notifications = CmdLoadPendingNotification.Load();
        }
        private void InitCommands()
        {
            CmdLoadPendingNotification = new LoadPendingNotificationCommand();
        }

        private void DisposeCommands()
        {
            ObjectHelper.DisposeExistingObject(CmdLoadPendingNotification);
            CmdLoadPendingNotification = null;
        }

        protected override void DoDispose()
        {
            DisposeCommands();
        }
    }
}
