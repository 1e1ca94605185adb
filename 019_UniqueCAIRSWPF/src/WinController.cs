/*
 * Static entry points for screen code. The transfer methods forward a model state by ref to the
 * core Transfer service. VerifyActionAllowed checks a privilege by key and returns a bool instead
 * of throwing as Permission does.
 */
using System.Linq;

namespace Unique.CAIRS.WPF
{
    public class WinController
    {
        /// <summary>
        /// The ref lets the transfer service replace the caller's ModelState instance.
        /// </summary>
        public static void TransferControlAsync(ref Utilities.ModelState p_modelState, CoreBase.Root.Interfaces.TransferControlAsyncCompleted callBack)
        {
            CoreBase.Root.CoreManager.Value.Transfer.DoTransferAsync(ref p_modelState, callBack);
        }
        public static void TransferControlAsync(ref Utilities.ModelState p_modelState, CoreBase.Root.Interfaces.TransferControlAsyncCompleted callBack, string progressMessage)
        {
            CoreBase.Root.CoreManager.Value.Transfer.DoTransferAsync(ref p_modelState, callBack, progressMessage);
        }
        public static void TransferControl(ref Utilities.ModelState p_modelState)
        {
            CoreBase.Root.CoreManager.Value.Transfer.DoTransfer(ref p_modelState);
        }

        public static bool VerifyActionAllowed(string actionKey, bool showError)
        {
            if (Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(actionKey))
                return true;
            else
            {
                if (showError)
                {
                    // The message is shown only when access is denied and showError is true; the
                    // non-breaking spaces stop lines breaking between those words.
                    string actionCaption = CAIRS.Common.ActionItem.DeriveActionCaption(actionKey);
                    System.Windows.MessageBox.Show("You do not have permission to perform the action, " + actionCaption
                        + ".\n\nPlease\u00A0request an update\u00A0to your\u00A0user profile from your\u00A0system\u00A0administrator\u00A0to\u00A0perform\u00A0this\u00A0action.");
                }
                return false;
            }
        }
    }
}
