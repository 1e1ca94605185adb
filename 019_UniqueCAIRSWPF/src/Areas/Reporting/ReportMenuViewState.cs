namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// How far the report menu is collapsed.
    /// </summary>
    public enum ReportMenuViewState
    {
        PartialCollapse,
        FullCollapse,
        AutoCollapsed,

        // The names the client's report grid uses for the states above: the user collapses the
        // menu (Collapsed), a picked report collapses it by itself (Full, not kept as a preference).
        Partial = PartialCollapse,
        Collapsed = FullCollapse,
        Full = AutoCollapsed
    }
}
