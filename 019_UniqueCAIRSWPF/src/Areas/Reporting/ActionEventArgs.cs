using System;

namespace Unique.CAIRS.Common
{
    /// <summary>
    /// Raised when the user picks an action in the menu's action list (ReportMenuViewModel.ActionClicked);
    /// ActionItem is the action picked. It stands beside ActionItem's namespace, where the client's
    /// navigation control finds it.
    /// </summary>
    public class ActionEventArgs : EventArgs
    {
        public ActionEventArgs(ActionItem p_actionItem)
        {
            ActionItem = p_actionItem;
        }

        public ActionItem ActionItem { get; private set; }
    }
}
