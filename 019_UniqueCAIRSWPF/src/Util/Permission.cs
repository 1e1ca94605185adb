/*
 * Checks the user's privilege for a model state's ActionKey: one method throws
 * ActionPermissionException when denied, the other shows any exception through Message.ShowError
 * and returns false.
 */
using System;
using Unique.CoreBase.Exceptions;

namespace Unique.CAIRS.WPF.Util
{
    public class Permission
    {
        public static bool VerifyOrShowActionAllowed(Utilities.ModelState modelState)
        {
            try
            {
                VerifyActionAllowed(modelState);
                return true;
            }
            catch (Exception ex)
            {
                // Any exception, including one from the privileges lookup, counts as not allowed.
                Message.ShowError(ex);
                return false;
            }
        }
        public static void VerifyActionAllowed(Utilities.ModelState modelState)
        {
            if (Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(modelState.ActionKey))
                return;
            throw new ActionPermissionException(modelState.ActionKey);
        }
    }
}
