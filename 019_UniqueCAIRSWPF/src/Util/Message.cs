/*
 * Displays exceptions to the user: the two message-style exception types get a plain warning box,
 * and any other exception gets the detailed ExceptionMessageBox.
 */
using Microsoft.SqlServer.MessageBox;
using System;
using System.Windows;
using System.Windows.Forms;

namespace Unique.CAIRS.WPF.Util
{
    public class Message
    {
        public static void ShowError(Exception ex)
        {
            // This is an exact type comparison, so subclasses of these types take the detailed
            // path.
            if (ex.GetType() == typeof(CoreBase.Exceptions.InformationMessageException) ||
                ex.GetType() == typeof(Utilities.UniqueException))
            {
                System.Windows.MessageBox.Show(ex.Message, "Warning", MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            else
            {
                // A missing settings object counts as false, which leaves the technical-details
                // toolbar shown.
                bool hideDetail = Framework.SystemSetting.Data.ApplicationData.Settings?.GetBool("Hide Technical Details In Errors", false) ?? false;
                var msgBox = new ExceptionMessageBox(ex, ExceptionMessageBoxButtons.OK, ExceptionMessageBoxSymbol.Error);
                msgBox.ShowToolBar = !hideDetail;
                msgBox.Show(null);
            }
        }

        public static bool ShowError(Utilities.ModelState modelState, bool fromAsyncCompleted)
        {
            // Returns whether an error was shown, so callers can stop when the model state carries
            // an exception.
            if (modelState.Exception == null)
            {
                return false;
            }

            ShowError(modelState.Exception);
            return true;
        }
    }
}
