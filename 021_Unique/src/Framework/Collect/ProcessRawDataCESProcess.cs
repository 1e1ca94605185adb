/*
 * Runs raw-data matching for every collect source as parallel tasks and repeats passes until one
 * finds no work. Each pass starts a task for every source not already running. WaitForTasks then
 * removes finished tasks, combines their HadWork flags and carries each source's match count into
 * the next pass. LstTask and LstData are index-aligned lists, and HsWait holds the GUIDs of
 * sources whose task is still running.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table;
using Unique.DTO.Table.CollectDataMapping;
using Unique.DTO.Table.CollectErrorLog;
using Unique.DTO.Table.CollectMatchAssoc;
using Unique.DTO.Table.CollectRawRecord;
using Unique.DTO.Table.CollectSource;
using Unique.DTO.Table.MatchSource;
using Unique.Framework.CESService;
using Unique.Meta.Process;
using Unique.Utilities;
using Unique.Utilities.Search;
using DTOCollectSource = Unique.DTO.Table.CollectSource.DTOBasic;
using DTOCollectMatchAssoc = Unique.DTO.Table.CollectMatchAssoc.DTOBasic;

namespace Unique.Framework.Collect
{
    public class ProcessRawDataCESProcess
    {
        /// <summary>
        /// Last positive MatchCount per source GUID, used to seed the next task for that source.
        /// </summary>
        Dictionary<Guid, long> DictTotal = new Dictionary<Guid, long>();
        HashSet<Guid> HsWait = new HashSet<Guid>();
        List<SingleSourceProcessData> LstData = new List<SingleSourceProcessData>();
        List<Task> LstTask = new List<Task>();

        private ServiceLogHelper LogHelper;
        /// <summary>
        /// Each run gets a fresh instance, so the task lists and totals exist only for that call.
        /// </summary>
        public static void RunProcess(Utilities.ModelState p_modelState)
        {
            ProcessRawDataCESProcess p = new ProcessRawDataCESProcess();
            p.DoRunProcess(p_modelState);
        }

        private void DoRunProcess(Utilities.ModelState p_modelState)
        {
            LogHelper = new ServiceLogHelper(p_modelState);
            // The loop ends only when WaitForTasks returns false; a pending shutdown leaves by the
            // exception DbCancel throws.
            while (true)
            {
                RunIdleSources();
                if (!WaitForTasks())
                {
                    LogHelper.UpdateMessage($"Completed all raw data processing tasks.  No additional data to process.", DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic);

                    return; // Complete.
                }
            }
        }

        /// <summary>
        /// Returns true on a 10-second timeout while tasks are still running, or once all tasks are
        /// drained if any of them had work. Returns false only when every task finished without
        /// work, or when none were running.
        /// </summary>
        private bool WaitForTasks()
        {
            bool ret = false;
            while (true)
            {
                DbCancel.ThrowErrorIfPendingShutdown();
                if (LstTask.Count == 0)
                    return ret;
                // WaitAny returns -1 on timeout and throws OperationCanceledException if the token
                // is cancelled.
                int idx = Task.WaitAny(LstTask.ToArray(), 10000, DbCancel.GetTaskCancelToken());
                if (idx >= 0)
                {
                    var task = LstTask[idx];
                    if (task.IsFaulted)
                    {
                        LogHelper.UpdateMessage($"Raw data processing task for collect source {LstData[idx].CollectDTO.GUID} failed: {task.Exception}", DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                    }
                    task.Dispose();
                    // Removing the same index from both lists keeps each task aligned with its
                    // data.
                    LstTask.RemoveAt(idx);
                    var data = LstData[idx];
                    HsWait.Remove(data.CollectDTO.GUID);
                    LstData.RemoveAt(idx);
                    ret = ret || data.HadWork;

                    if(data.MatchCount > 0)
                    {
                        // Only positive counts are stored, so an earlier total is kept when a pass
                        // matched nothing.
                        DictTotal[data.CollectDTO.GUID] = data.MatchCount;
                    }
                } else
                {
                    return true; // Timed out while tasks are still running.
                }
            }
        }

        private void RunIdleSources()
        {
            var lst = CommonQuery<DTOCollectSource>.List(false);

            foreach (var source in lst)
            {
                // HashSet.Add returns false for a source whose task is still running, so each
                // source has at most one task at a time.
                if (!HsWait.Add(source.GUID))
                {
                    continue;
                }
                var thisData = new SingleSourceProcessData();
                thisData.LogHelper = this.LogHelper;
                thisData.CollectDTO = source;
                if (DictTotal.TryGetValue(source.GUID, out var cnt))
                {
                    thisData.MatchCount = cnt;
                }

                thisData.CancelToken = DbCancel.GetTaskCancelToken();
                // The lambda captures this iteration's thisData, so each task works on its own
                // source's state.
                var task = Task.Run(() =>
                {
                    Start(thisData);
                }, thisData.CancelToken);

                LstTask.Add(task);
                LstData.Add(thisData);
            }
            int cntx = LstTask.Count;
            LogHelper.UpdateMessage($"{cntx} raw data processing task{StringManip.Pluralize(cntx, "s")} currently running.", DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic);
        }

        /// <summary>
        /// Runs every enabled, non-pre-processing match source linked to the collect source, one
        /// after another, with the same data object. MatchSource is overwritten for each
        /// association, and MatchCount accumulates across all of them.
        /// </summary>
        private void Start(SingleSourceProcessData thisData)
        {
            var lstAssoc = CommonQuery<DTOCollectMatchAssoc>.List(thisData.CollectDTO.GUID, "CollectSourceGUID");
            if (lstAssoc.Count == 0)
                return;
            foreach (var rel in lstAssoc)
            {
                thisData.MatchSource = MatchSourceViewModel.Load(rel.MatchSourceGUID);
                if (thisData.MatchSource.Disabled)
                {
                    continue;
                }
                if (thisData.MatchSource.IsForPreProcessing)
                {
                    continue; // The match source is evaluated when called by another procsss specified as pre-processing.
                              // Only work on root processes.
                }

                MatchProcessViewModel.MatchProcess(thisData);

            }
        }
    }
}
