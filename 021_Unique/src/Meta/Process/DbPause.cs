using Unique.DTO.Table;
using ServiceManagerLogging = Unique.DTO.Table.ServiceManagerLogging;
using Unique.Framework.CESService;
using Unique.Framework.Logging;
using System;
using System.Diagnostics;
using Unique.CoreBase;

namespace Unique.Meta.Process
{
    /// <summary>
    /// Pause and shutdown checks for long work running inside a service process.
    /// </summary>
    public class DbPause
    {
        /// <summary>
        /// Throws error if pending shutdown (blocking)
        /// Pauses if pending pause:
        ///     If pause kills service (for example if the mailer pauses CES) will not return
        /// Sets and Clears pause in servicelog based on current process status
        /// Checks custom shutdown function if registered with DbCancel
        /// </summary>
        public static bool CheckPauseOrShutdown()
        {
            // Shutdown is checked first, so a pending shutdown throws instead of pausing.
            DbCancel.ThrowErrorIfPendingShutdown();
            return PauseIfServiceShouldNotRunNow();
        }

        /// <summary>
        /// Because dll's run in the service process (important called with lots of other calls around it)
        /// </summary>
        public static void TryForcePauseCesProcess()
        {
            string name = DbCancel.TryGetProcessName();

            if (string.IsNullOrEmpty(name))
                return;

            // Marks this process paused first, so the check below blocks until the pause is
            // cleared.
            DbCancel.SetPausedStatus(name, true);
            CheckPauseOrShutdown();
        }

        /// <summary>
        /// Returns true if paused. 
        /// </summary>
        private static bool PauseIfServiceShouldNotRunNow()
        {
            if (!DbCancel.ShouldServicePause())
                return false;

            // The Paused status is written once; a failed write is retried on each pass of the
            // loop.
            bool statusSetYet = false;
            do
            {
                if (!statusSetYet)
                {
                    statusSetYet = TryUpdateCurrentProcessStatus(ServiceManagerLogging.StatusOption.Paused);
                }

                // Wakes at most every 60 seconds (60 × 1000 ms) to recheck the pause flag.
                DbCancel.WaitForShutdownOrTimeout(60 * 1000);
            }
            while (DbCancel.ShouldServicePause());

            // Processing is written even if Paused was never written successfully.
            TryUpdateCurrentProcessStatus(ServiceManagerLogging.StatusOption.Processing);
            return true;
        }

        private static bool TryUpdateCurrentProcessStatus(ServiceManagerLogging.StatusOption newStatus)
        {
            // Failures are logged and returned as false, so status logging never breaks the pause
            // loop.
            try
            {
                string name = DbCancel.TryGetProcessName();
                if (string.IsNullOrEmpty(name))
                    return false;

                using (var logHelper = new ServiceLogHelper(name))
                {
                    logHelper.UpdateProcessStatus(newStatus);
                    logHelper.UpdateServiceLogDetail();
                    return true;
                }
            }
            catch (Exception ex)
            {
                StandardActions.LogServiceException(ex, "Update current process status.", 
                    eventLogEntryType: EventLogEntryType.Error);
                return false;
            }
        }
    }
}
