using System;

namespace Unique.Framework.MetaAssoc.Client
{
    /// <summary>
    /// An edit control that gained or lost the focus.
    /// </summary>
    public class FocusChangedEventArgs : EventArgs
    {
        public FocusChangedEventArgs(object editControl, bool hasFocus)
        {
            EditControl = editControl;
            HasFocus = hasFocus;
        }

        public object EditControl { get; private set; }
        public bool HasFocus { get; private set; }
    }
}
