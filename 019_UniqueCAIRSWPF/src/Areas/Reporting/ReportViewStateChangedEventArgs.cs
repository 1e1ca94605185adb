using System;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Raised by ReportMenuControl when its ReportViewState changes: the state it left and the one it
    /// took.
    /// </summary>
    public class ReportViewStateChangedEventArgs : EventArgs
    {
        public ReportMenuViewState OldState { get; set; }

        public ReportMenuViewState NewState { get; set; }
    }
}
