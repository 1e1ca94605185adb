/*
 * Keeps a static registry, keyed by thread, that lets one thread cancel database work running on
 * another and lets the whole service shut down. A worker calls StartProcess with its managed
 * thread id. It then runs commands through ExecuteNonQuery, ExecuteScalar or ExecuteReader, which
 * register each command so CancelCommand can cancel it, and which check the cancel flag before and
 * after. CancelCommand also sets the thread's stop event and cancels its task token, which wakes
 * WaitForShutdownOrTimeout and cancels tokens from GetTaskCancelToken, while ShuttingDown signals
 * every thread at once through one event and one token. RemoveCancelRequest drops a thread's
 * entries when its work ends.
 */
using System;
using System.Data.SqlClient;
using System.Threading;
using System.Collections.Generic;
using System.Linq;
using System.Collections.Concurrent;
using System.Data;

namespace Unique.Meta.Process
{
    public class DbCancel
    {
        /// <summary>
        /// Dictionaries keyed by int use the managed thread id, so code only sees state registered
        /// on the thread it runs on; paused status is keyed by process name instead.
        /// </summary>
        private static ConcurrentDictionary<int, IDbCommand> m_dictCommand;
        private static ConcurrentDictionary<int, bool> m_dictCancel;
        private static ConcurrentDictionary<int, bool> m_dictIgnore;
        private static ConcurrentDictionary<int, ManualResetEvent> m_dictStopToken;
                
        private static ConcurrentDictionary<int, string> m_dictProcessByThreadId;
        private static ConcurrentDictionary<string, bool> m_dictProcessIsPaused;
        private static ConcurrentDictionary<int, CancellationTokenSource> m_dictTaskToken;
        private static ConcurrentDictionary<int, CancellationTokenSource> m_dictLinkedToken;

        // monitor for CES shutdown and abort
        private static ManualResetEvent TerminationNotificationFlag { get; set; }
        private static CancellationTokenSource CancellationTokenSource { get; set; }
        private static CancellationToken TerminationCancelToken;

        private static bool m_shuttingDown;

        static DbCancel()
        {
            TerminationNotificationFlag = new System.Threading.ManualResetEvent(false);
            m_dictCommand = new System.Collections.Concurrent.ConcurrentDictionary<int, System.Data.IDbCommand>();
            m_dictCancel = new System.Collections.Concurrent.ConcurrentDictionary<int, bool>();
            m_dictStopToken = new ConcurrentDictionary<int, ManualResetEvent>();
            m_dictIgnore = new System.Collections.Concurrent.ConcurrentDictionary<int, bool>();
            m_dictProcessByThreadId = new ConcurrentDictionary<int, string>();
            m_dictProcessIsPaused = new ConcurrentDictionary<string, bool>();

            CancellationTokenSource = new CancellationTokenSource();
            TerminationCancelToken = CancellationTokenSource.Token;
            m_dictTaskToken = new ConcurrentDictionary<int, CancellationTokenSource>();
            m_dictLinkedToken = new ConcurrentDictionary<int, CancellationTokenSource>();
        }

        public static CancellationToken GetTerminationToken()
        {
            return TerminationCancelToken;
        }

        public static CancellationToken GetTaskCancelToken()
        {
            List<CancellationToken> tokenList = new List<CancellationToken>();
            tokenList.Add(TerminationCancelToken);

            CancellationTokenSource taskSource;
            if (m_dictTaskToken.TryGetValue(ThreadID, out taskSource))
            {
                tokenList.Add(taskSource.Token);
            }

            // Without a task token from StartProcess, only the shared shutdown token is returned.
            if (tokenList.Count == 1) return TerminationCancelToken;
            // The linked source cancels when either shutdown or CancelCommand fires, and stays
            // cached for the thread until RemoveCancelRequest disposes it.
            return m_dictLinkedToken.GetOrAdd(ThreadID, id => CancellationTokenSource.CreateLinkedTokenSource(tokenList.ToArray())).Token;
        }

        public static bool ShuttingDown
        {
            get { return m_shuttingDown; }
            set {
                // Setting true sets the termination event and cancels the shared token source.
                // Setting false afterwards only clears this flag: the event stays set and a
                // cancelled token source cannot be reset.
                if (value == true) SetTerminationFlag();
                m_shuttingDown = value; 
            }
        }

        public static void ThrowErrorIfPendingShutdown()
        {
            // A user cancel on this thread is checked first, so it gets the user-request message
            // even during shutdown.
            ThrowErrorIfCancelPending();
            if (!ShuttingDown) return;

            throw new System.ApplicationException("CES is shutting down.  Process cancelled before completion.");
        }

        public enum WaitResult
        {
            Timeout,
            NoWait,
            Shutdown
        }

        public static WaitResult WaitForShutdownOrTimeout(TimeSpan timeoutPeriod, bool throwShutdownError = true)
        {
            // Wait handles take an int millisecond count, so a longer span falls back to a
            // 10-second wait; for example, 30 days is 2,592,000,000 ms. Shorter spans lose any
            // fraction of a millisecond in the cast.
            if (timeoutPeriod.TotalMilliseconds > (double)int.MaxValue)
            {
                return WaitForShutdownOrTimeout(10 * 1000, throwShutdownError);
            }
            return WaitForShutdownOrTimeout((int)timeoutPeriod.TotalMilliseconds, throwShutdownError);
        }

        public static WaitResult WaitForShutdownOrTimeout(int totalMilliseconds, bool throwShutdownError = true)
        {
            if (throwShutdownError) ThrowErrorIfPendingShutdown();

            // Zero or negative returns NoWait after the shutdown check, so an infinite wait (-1)
            // is never reached here.
            if (totalMilliseconds <= 0) return WaitResult.NoWait;

            List<WaitHandle> waitList = new List<WaitHandle>(2);
            waitList.Add(TerminationNotificationFlag);
            ManualResetEvent currentStopFlag;
            if (m_dictStopToken.TryGetValue(ThreadID, out currentStopFlag))
            {
                waitList.Add(currentStopFlag);
            }

            int result = ManualResetEvent.WaitAny(waitList.ToArray(), totalMilliseconds);
            if (result == WaitHandle.WaitTimeout) return WaitResult.Timeout;

            if (throwShutdownError) ThrowErrorIfPendingShutdown();
            // Shutdown is returned whichever handle woke the wait, including a CancelCommand on
            // this thread. With throwShutdownError, the check above turns that case into the
            // user-cancel exception unless cancels are being ignored.
            return WaitResult.Shutdown;
        }

        public static void SetTerminationFlag()
        {
            TerminationNotificationFlag.Set();
            CancellationTokenSource.Cancel();
        }

        public static void ThrowErrorIfCancelPending()
        {
            bool ignoreCancel;
            // The ignore flag wins over any cancel request. A thread with no entry in either
            // dictionary counts as not cancelled.
            if (m_dictIgnore.TryGetValue(ThreadID, out ignoreCancel))
            {
                if (ignoreCancel) return;
            }

            bool cancelStatus;
            if (m_dictCancel.TryGetValue(ThreadID, out cancelStatus))
            {
                if (cancelStatus) throw new System.ApplicationException("Process cancelled by user request.");
            }
        }

        private static int ThreadID
        {
            get { return System.Threading.Thread.CurrentThread.ManagedThreadId; }
        }

        public static IDbCommand SetCommand(IDbCommand dbCommand)
        {
            // Because the check comes before registering, a thread that is already cancelled never
            // starts another command.
            ThrowErrorIfCancelPending();
            m_dictCommand[DbCancel.ThreadID] = dbCommand;
            return dbCommand;
        }

        public static void ClearCommand()
        {
            // Because the command is removed first and the check comes after, a cancel that
            // arrived while the command ran throws here even if the command finished. In the
            // callers' finally blocks, that exception replaces the return value or any earlier
            // exception.
            m_dictCommand.TryRemove(DbCancel.ThreadID, out IDbCommand dummy);
            ThrowErrorIfCancelPending();
        }

        public static void CancelCommand(int whichThreadID)
        {
            // The flag is set first, so the worker throws at its next check even when no command
            // is running and none of the handles exist.
            m_dictCancel[whichThreadID] = true;
            IDbCommand dbCommand;
            if (m_dictCommand.TryGetValue(whichThreadID, out dbCommand))
            {
                dbCommand.Cancel();
            }

            ManualResetEvent stoptoken;
            if (m_dictStopToken.TryGetValue(whichThreadID, out stoptoken))
            {
                stoptoken.Set();
            }

            CancellationTokenSource taskToken;
            if (m_dictTaskToken.TryGetValue(whichThreadID, out taskToken))
            {
                taskToken.Cancel();
            }
        }

        public static void RemoveCancelRequest(int whichThreadID)
        {
            bool removeCancel;
            // Clears every per-thread entry except the ignore flag; paused status, keyed by
            // process name, is also left as it is.
            m_dictCancel.TryRemove(whichThreadID, out removeCancel);
            // remove from command list, even if no cancel request
            IDbCommand removeCommand;
            m_dictCommand.TryRemove(whichThreadID, out removeCommand);
            string cesProcessName;
            m_dictProcessByThreadId.TryRemove(whichThreadID, out cesProcessName);
            ManualResetEvent stopToken;
            m_dictStopToken.TryRemove(whichThreadID, out stopToken);
            CancellationTokenSource taskToken;
            m_dictTaskToken.TryRemove(whichThreadID, out taskToken);
            CancellationTokenSource linkedToken;
            if (m_dictLinkedToken.TryRemove(whichThreadID, out linkedToken))
            {
                linkedToken.Dispose();
            }
        }

        public static void StartProcess(int whichThreadID, string cesProcessName)
        {
            // Clearing first drops leftovers from earlier work on the same thread id, including a
            // set cancel flag, so a new process starts uncancelled.
            RemoveCancelRequest(whichThreadID);
            m_dictStopToken[whichThreadID] = new ManualResetEvent(false);
            m_dictProcessByThreadId[whichThreadID] = cesProcessName;
            m_dictTaskToken[whichThreadID] = new CancellationTokenSource();
        }

        public static void SetPausedStatus(string processName, bool isPaused)
        {
            m_dictProcessIsPaused[processName] = isPaused;
        }

        public static bool ShouldServicePause()
        {
            string cesName = TryGetProcessName();
            // Returns false when this thread has no registered process or the process never
            // received a paused status.
            if (string.IsNullOrEmpty(cesName)) return false;

            bool pausedStatus;
            if (m_dictProcessIsPaused.TryGetValue(cesName, out pausedStatus))
            {
                return pausedStatus;
            }
            return false;
        }

        public static string TryGetProcessName()
        {
            string currentName;
            if (m_dictProcessByThreadId.TryGetValue(ThreadID, out currentName))
            {
                return currentName;
            }
            return string.Empty;
        }

        public static int ExecuteNonQuery(IDbCommand dbCommand)
        {
            try
            {
                SetCommand(dbCommand);
                return dbCommand.ExecuteNonQuery();
            }
            finally
            {
                ClearCommand();
            }
        }

        public static object ExecuteScalar(IDbCommand dbCommand)
        {
            try
            {
                SetCommand(dbCommand);
                return dbCommand.ExecuteScalar();
            }
            finally
            {
                ClearCommand();
            }
        }

        public static IDataReader ExecuteReader(IDbCommand dbCommand)
        {
            IDataReader reader = null;
            try
            {
                SetCommand(dbCommand);
                reader = dbCommand.ExecuteReader();
                return reader;
            }
            finally
            {
                try
                {
                    // If ClearCommand throws for a pending cancel, the open reader is disposed
                    // before the exception is rethrown, so it never reaches the caller.
                    ClearCommand();
                }
                catch
                {
                    if (reader != null) reader.Dispose();
                    throw;
                }
            }
        }

        public static void BeginIgnoreCancel()
        {
            // Not counted: one EndIgnoreCancel after several BeginIgnoreCancel calls turns
            // ignoring off.
            m_dictIgnore[DbCancel.ThreadID] = true;
        }

        public static void EndIgnoreCancel()
        {
            m_dictIgnore[DbCancel.ThreadID] = false;
        }
    }
}
