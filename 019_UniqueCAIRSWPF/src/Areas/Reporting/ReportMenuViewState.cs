namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// How far the report menu is collapsed.
    /// </summary>
    public enum ReportMenuViewState
    {
        PartialCollapse,
        FullCollapse,
        AutoCollapsed
    }
}
