using System;
using System.Data.SqlClient;
using System.Threading;
using Unique.DTO.Table.ServiceManagerLogging;
using Unique.Framework.CESService;

namespace Unique.Framework.Generic
{
    /// <summary>
    /// Runs a database write of a sync so that a transient failure (a deadlock victim or a timeout)
    /// does not end the sync: the write is tried again, a few times with a growing pause, and each
    /// retry is noted in the service's status log. Any other failure, or the last one, is thrown.
    /// </summary>
    public static class RecoveryManager
    {
        /// <summary>
        /// How many times a write is tried in all.
        /// </summary>
        public const int MaxAttempts = 3;

        public static void Execute(Action action, ServiceLogHelper log)
        {
            Execute(() => { action(); return true; }, log);
        }

        /// <summary>
        /// Runs a database read or write that gives a result, in the same way.
        /// </summary>
        public static T Execute<T>(Func<T> func, ServiceLogHelper log)
        {
            for (int attempt = 1; ; attempt++)
            {
                try
                {
                    return func();
                }
                catch (Exception ex) when (attempt < MaxAttempts && IsTransient(ex))
                {
                    log?.UpdateMessage("A database write failed (" + ex.Message + "); trying again (" + (attempt + 1) + " of " + MaxAttempts + ").", NotificationLevel.Standard);
                    Thread.Sleep(TimeSpan.FromSeconds(attempt));
                }
            }
        }

        /// <summary>
        /// A deadlock victim (1205) or a timeout (-2), anywhere in the exception chain.
        /// </summary>
        private static bool IsTransient(Exception ex)
        {
            for (var current = ex; current != null; current = current.InnerException)
            {
                var sql = current as SqlException;
                if (sql != null && (sql.Number == 1205 || sql.Number == -2))
                    return true;
                if (current is TimeoutException)
                    return true;
            }
            return false;
        }
    }
}
