using System;
using Unique.DTO.Model;
using Unique.DTO.Table.ServiceManagerLogging;
using DetailDef = Unique.DTO.Table.ServiceManagerLoggingDetail.SchemaDef;
using ExceptionDef = Unique.DTO.Table.ServiceExceptionLog.SchemaDef;

namespace Unique.Framework.CESService
{
    /// <summary>
    /// The "Cleanup Old Logs" service process: deletes the service log rows (ServiceManagerLoggingDetail
    /// and ServiceExceptionLog) whose Date_Time is older than DaysToKeep days before today. The switch
    /// sync logs, the user activity log and the UCE events have service processes of their own.
    /// </summary>
    public class LoggingCleanupCES
    {
        /// <summary>
        /// Days of service log kept, counted back from today at midnight; the same span the switch
        /// sync logs keep by default (Days_To_Keep_Switch_Sync_Logs).
        /// </summary>
        public const int DaysToKeep = 90;

        public static void RunCESProcess(Utilities.ModelState p_modelState)
        {
            using (var log = new ServiceLogHelper(p_modelState))
            {
                DateTime cutOff = DateTime.Today.AddDays(-DaysToKeep);
                DeleteOlderThan(log, DetailDef.TableOrViewName, DetailDef.FdDateTime, cutOff);
                DeleteOlderThan(log, ExceptionDef.TableOrViewName, ExceptionDef.FdDateTime, cutOff);
            }
        }

        private static void DeleteOlderThan(ServiceLogHelper log, string tableName, string dateColumn, DateTime cutOff)
        {
            int deleted = NPocoHelper.DB.Execute("DELETE FROM " + tableName + " WHERE " + dateColumn + " < @0", cutOff);
            log.UpdateMessage("Deleted " + deleted + " " + tableName + " row(s) older than " + cutOff.ToShortDateString() + ".", NotificationLevel.Standard, true);
        }
    }
}
