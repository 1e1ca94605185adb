/*
 * Runs work on thread-pool threads and blocks the caller until all of it finishes. EachParallel
 * applies one action to every element in batches, and ExecuteParallel starts a list of actions
 * together. Both give each work item its own ManualResetEvent, wait on all of the events, then
 * close them.
 */
using System.Collections.Generic;
using System.Linq;
using System;
using System.Threading;

namespace System.Threading
{
    public static class ParallelProcessor
    {
        /// <summary>
        /// Batch size cap, matching the 64-handle limit of WaitHandle.WaitAll.
        /// </summary>
        private const int MAX_PROCESS_AT_A_TIME = 64;

        /// <GroupBy>TaskManagement, Utilities</GroupBy>
        public static void EachParallel<T>(this IEnumerable<T> list, Action<T> action)
        {
            // Materialize once so the repeated Count, Skip and Take calls read a fixed array
            // instead of re-running the source query.
            list = list.ToArray();

            var elemCount = list.Count();

            if (elemCount == 0)
                return;

            // A single element runs inline on the calling thread.
            if (elemCount == 1)
                action(list.First());
            else
            {
                // Example: 150 elements give batches i = 0, 1 and 2, holding 64, 64 and 22
                // elements, and each batch finishes before the next starts.
                for (int i = 0; i * MAX_PROCESS_AT_A_TIME < elemCount; i++)
                {
                    var listToProcess = list.Skip(i * MAX_PROCESS_AT_A_TIME).Take(MAX_PROCESS_AT_A_TIME);

                    ManualResetEvent[] resetEvents = new ManualResetEvent[listToProcess.Count()];

                    var index = 0;
                    foreach (var element in listToProcess)
                    {
                        resetEvents[index] = new ManualResetEvent(false);

                        ThreadPool.QueueUserWorkItem(data =>
                        {
                            // The slot index and the element travel in the state array because a
                            // captured index would be the shared variable, which keeps changing
                            // after queuing.
                            int threadIndex = (int) ((object[]) data)[0];
                            
                            action(((object[]) data)[1] == null ? default(T) : (T) ((object[]) data)[1]);
                            
                            resetEvents[threadIndex].Set();
                        }, new object[] { index, element });

                        index++;
                    }
                    
                    WaitHandle[] waitHandles = resetEvents;

                    WaitHandle.WaitAll(waitHandles);

                    foreach (var resetEvent in resetEvents)
                        resetEvent.Close();
                }
            }
        }

        /// <GroupBy>TaskManagement, Utilities</GroupBy>
        public static void ExecuteParallel(params Action[] actions)
        {
            ManualResetEvent[] resetEvents = new ManualResetEvent[actions.Length];

            var index = 0;
            for (; index < actions.Length; index++)
            {
                resetEvents[index] = new ManualResetEvent(false);

                ThreadPool.QueueUserWorkItem(i =>
                {
                    int endingThread = (int)i;

                    actions[endingThread]();
                    resetEvents[endingThread].Set();
                    
                }, index);
            }

            WaitHandle[] waitHandles = resetEvents;

            WaitHandle.WaitAll(waitHandles);

            foreach (var resetEvent in resetEvents)
                resetEvent.Close();
        }
    }
}
