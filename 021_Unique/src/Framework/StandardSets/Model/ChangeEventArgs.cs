using System;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// Raised by a standard set when its active button changes or when the data of a button
    /// changes (a directory number loaded, replaced or removed). Listeners showing the button's
    /// detail reload it when ShouldRefreshButtonDetail is set.
    /// </summary>
    public class ChangeEventArgs : EventArgs
    {
        public enum ReasonForChange
        {
            /// <summary>Another button became the active one.</summary>
            PropertyChanged,
            /// <summary>The data held by the button changed.</summary>
            DataChanged
        }

        public ChangeEventArgs(ReasonForChange reason)
        {
            Reason = reason;
        }

        public ReasonForChange Reason { get; private set; }

        /// <summary>
        /// Both reasons change what the button detail shows, so both ask for a refresh.
        /// </summary>
        public bool ShouldRefreshButtonDetail
        {
            get { return Reason == ReasonForChange.PropertyChanged || Reason == ReasonForChange.DataChanged; }
        }
    }
}
