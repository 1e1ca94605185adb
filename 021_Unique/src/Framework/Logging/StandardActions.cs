using System;
using System.Diagnostics;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using ServiceExceptionLog = Unique.DTO.Table.ServiceExceptionLog;

namespace Unique.Framework.Logging
{
    /// <summary>
    /// Logs messages of services and server actions: into the ServiceExceptionLog table, or, when
    /// the database cannot take the entry, into the Windows event log.
    /// </summary>
    public partial class StandardActions
    {
        /// <summary>
        /// Stores the message under the action (actionKey) and the system it came from (source),
        /// with the details and the exception text if any. With no details, the entry's description
        /// is its entry type (as ExceptionLogHelper writes it; the column takes no null). The event
        /// log is written when the database insert fails; eventId is kept by neither (the table has
        /// no column for it and EventLogWriter writes no id).
        /// </summary>
        public static LogResult LogServiceMessage(string message, string actionKey,
            EventLogEntryType eventType = EventLogEntryType.Information, string source = "cairs.net",
            int eventId = 0, string details = null, Exception ex = null)
        {
            try
            {
                var entry = new ServiceExceptionLog.DTOBasic()
                {
                    GUID = Guid.NewGuid(),
                    DateTime = DateTime.Now,
                    System = source,
                    Action = actionKey,
                    Message = message,
                    Description = details ?? eventType.ToString(),
                    FullException = ex?.ToString()
                };
                CommonTableQuery<ServiceExceptionLog.DTOBasic>.Insert(entry);
                return LogResult.Database;
            }
            catch (Exception dbEx)
            {
                string text = source + " - " + actionKey + ": " + message;
                if (!string.IsNullOrEmpty(details)) text += Environment.NewLine + details;
                if (ex != null) text += Environment.NewLine + ex.ToString();
                text += Environment.NewLine + "(Not logged to the database: " + dbEx.Message + ")";
                return EventLogWriter.WriteToEventLog(text, eventType) ? LogResult.WindowsEventLog : LogResult.Failed;
            }
        }

        /// <summary>
        /// Logs an exception caught in a service or server action (actionKey names what was being
        /// done): the exception's message is the entry's message and the full exception is kept
        /// with it, the same way LogServiceMessage stores them.
        /// </summary>
        public static LogResult LogServiceException(Exception ex, string actionKey,
            EventLogEntryType eventLogEntryType = EventLogEntryType.Error, string source = "cairs.net",
            int eventId = 0, string details = null)
        {
            return LogServiceMessage(ex?.Message, actionKey, eventLogEntryType, source, eventId, details, ex);
        }
    }
}
