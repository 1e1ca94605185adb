using Unique.SwitchAPI.Cisco.DataTransfer;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Unique.Meta.Process;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    /// <summary>
    /// Producer and consumer queue. Records come in through AddToQueue. Workers from
    /// StartQueueRecords drain InQueue, so SyncAction and HandleErrorAction must be set before they
    /// start.
    /// </summary>
    public class CiscoQueue
    {
        public CiscoQueue()
        {
            InQueue = new ConcurrentQueue<CompletePhoneRecord>();
            _RunningTasks = new List<Task>();
            AllRecordsAddedToQueue = false;
        }
        internal ConcurrentQueue<CompletePhoneRecord> InQueue { get; set; }
        internal Action<CompletePhoneRecord> SyncAction { get; set; }
        internal Action<CompletePhoneRecord, Exception> HandleErrorAction { get; set; }
        internal bool AllRecordsAddedToQueue { get; set; }
        private List<Task> _RunningTasks { get; set; }
        private int programmingCount = 0;

        // Must use .Start on the task thread in order to make logging statements correctly intercept the logging event
        // Otherwise, we'll lose logs that we want tied to the service and its own log collector
        public void AddToQueue(CompletePhoneRecord completeSwitchRecord)
        {
            InQueue.Enqueue(completeSwitchRecord);
            programmingCount++;
        }
        public bool Running()
        {
            List<Task> runningTasks = _RunningTasks.Where(a => a.Status == TaskStatus.Running).ToList();
            // Stays true until the producer sets AllRecordsAddedToQueue, even when the queue is
            // empty and no task runs.
            if (runningTasks.Count() > 0 || InQueue.Count() > 0 || !AllRecordsAddedToQueue) return true;
            else return false;
        }
        // One item at a time, sequentially processes the Incoming Records
        public void StartQueueRecords(int numberToStart = 1)
        {
            for (int i = 0; i < numberToStart; i++)
            {
                // Starts no more workers than items already queued. On an empty queue none start,
                // so enqueue first.
                if (i == InQueue.Count()) return;
                Task taskToStart = new Task(() =>
                {
                    while (true)
                    {
                        CompletePhoneRecord recordToProgram;
                        if (InQueue.TryDequeue(out recordToProgram))
                        {
                            // A failing record goes to HandleErrorAction and the worker moves on.
                            // A throw from HandleErrorAction ends that worker.
                            try { SyncAction.Invoke(recordToProgram); }
                            catch (Exception ex) { HandleErrorAction.Invoke(recordToProgram, ex); }
                        }
                        else
                        {
                            // No item was on the queue yet, so we'll just check the shutdown token for now
                            DbCancel.WaitForShutdownOrTimeout(100, true);
                        }
                        // Exit needs both an empty queue and the producer's completion flag. Until
                        // then an idle worker polls every 100 ms.
                        if (InQueue.Count() == 0 && AllRecordsAddedToQueue) return;
                    }
                });
                taskToStart.Start();
                _RunningTasks.Add(taskToStart);
            }
        }
    }
}
