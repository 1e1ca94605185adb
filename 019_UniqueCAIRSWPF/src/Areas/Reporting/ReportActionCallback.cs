using System;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Report menu commands passed to ReportActionCallback.
    /// </summary>
    public enum Action
    {
        SaveReport,
        GenerateReport,
        ManageReport,
        AddReport,
        DeleteReport,
        ImportReport,
        CollapseOn,
        CollapseOff,
        CopyReport,
        GenerateView,
        CopyView,
        Select,
        CreateCustomReport,
        ImportCustomReport,
        EditCustomReport,
        CopyCustomReport,
        CloseReportMenu,
        OpenReportMenu,
        /// <summary>
        /// A pick-list host goes back from a report's rows to its primary rows (FrmSelectMenuData).
        /// </summary>
        ReturnToPrimary,

        // Other names the client's report hosts give the actions above: a report the designer
        // saved (SaveReport) is added to the host's list, a deleted one removed from it, and a
        // pick list opens a report it is asked to generate with its parameters.
        Create = SaveReport,
        Delete = DeleteReport,
        OpenReportParameters = GenerateReport
    }

    public delegate void ReportActionCallback(object sender, ReportActionArgs e);
}
