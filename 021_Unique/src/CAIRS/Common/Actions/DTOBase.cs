namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Joins the parts of an action key, as in "WorkOrderMain.INSERT.BEGIN".
    /// </summary>
    public static class DTOBase
    {
        public const string Separator = ".";
    }
}
