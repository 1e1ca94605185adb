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
        OpenReportMenu
    }

    public delegate void ReportActionCallback(object sender, ReportActionArgs e);
}
