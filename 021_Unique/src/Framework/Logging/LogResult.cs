/*
 * Where a log entry ended up: nowhere (Failed, 0), the database, or the Windows event log.
 */
namespace Unique.Framework.Logging
{
    public enum LogResult
    {
        Failed = 0,
        Database = 1,
        WindowsEventLog = 2
    }
}
