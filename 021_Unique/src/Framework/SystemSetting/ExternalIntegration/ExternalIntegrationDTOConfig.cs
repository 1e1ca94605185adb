namespace Unique.Framework.SystemSetting.ExternalIntegration
{
    /// <summary>
    /// The model state keys of a report list that belongs to an external integration: the client
    /// sends the table of the record the reports run for, and the server returns the integration's
    /// set (Unique.Meta.Report.ExternalIntegrationSet) beside the list.
    /// </summary>
    public static class ExternalIntegrationDTOConfig
    {
        public const string CustomReportExternalIntegrationRecordTableNameKey = "CustomReport_ExternalIntegrationRecordTableName";
        public const string CustomReportExternalIntegrationModelKey = "CustomReport_ExternalIntegrationModel";
    }
}
