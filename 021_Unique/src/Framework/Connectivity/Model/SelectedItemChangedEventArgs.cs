using System;

namespace Unique.Framework.Connectivity.Model
{
    /// <summary>
    /// Raised after the selected connectivity changed. A handler that sets Cancel puts the old
    /// item back (without raising the event again).
    /// </summary>
    public class SelectedItemChangedEventArgs : EventArgs
    {
        public SelectedItemChangedEventArgs(SingleConnectivityModel oldValue, SingleConnectivityModel newValue)
        {
            OldValue = oldValue;
            NewValue = newValue;
        }

        public SingleConnectivityModel OldValue { get; private set; }

        public SingleConnectivityModel NewValue { get; private set; }

        public bool Cancel { get; set; }
    }
}
