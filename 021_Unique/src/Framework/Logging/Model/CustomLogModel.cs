namespace Unique.Framework.Logging.Model
{
    /// <summary>
    /// One user activity entry for CustomHistoryLogger: who did which action, and the record it
    /// was done to.
    /// </summary>
    public class CustomLogModel
    {
        public MainLogInfoModel MainLogModel { get; set; }
        public PrimaryRecordLogModel PrimaryRecord { get; set; }
    }
}
