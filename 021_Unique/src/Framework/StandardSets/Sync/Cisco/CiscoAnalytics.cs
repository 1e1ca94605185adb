/*
 * Times named sync steps with stopwatches and reports the total and average time for each step
 * name. StartNewTimerProcess returns a new record whose stopwatch is already running.
 * StopAndStoreProcess stops that stopwatch and appends the record to the list for its name in the
 * given instance's ProcessDictionary. GetAllAnalyticsString then builds one summary line per name.
 * A record must be started before it is stopped, and storing the same record twice counts it
 * twice.
 */
using System;
using System.Diagnostics;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    public class CiscoAnalytics
    {
        private SwitchInstanceBase _MySwitch { get; set; }
        /// <summary>
        /// Keyed by process name; each list holds the stopped instances of that name in the order
        /// they were stored.
        /// </summary>
        internal Dictionary<string, List<TimerProcess>> ProcessDictionary = new Dictionary<string, List<TimerProcess>>();
        public CiscoAnalytics() { }
        public CiscoAnalytics(SwitchInstanceBase mySwitch)
        {
            _MySwitch = mySwitch;
        }
        internal static TimerProcess StartNewTimerProcess(string processName, string instanceDescription = "")
        {
            TimerProcess newTimerProcess = new TimerProcess() { Name = processName, InstanceDescription = instanceDescription };
            Stopwatch newWatch = new Stopwatch();
            newWatch.Start();
            newTimerProcess.Timer = newWatch;
            // The record is always new here, so every returned record has a RunCount of 1.
            newTimerProcess.RunCount += 1;
            return newTimerProcess;
        }

        internal static TimerProcess StopAndStoreProcess(CiscoAnalytics analyticObj, TimerProcess process)
        {
            process.Timer.Stop();
            List<TimerProcess> relatedProcesses;
            if (analyticObj.ProcessDictionary.ContainsKey(process.Name))
            {
                relatedProcesses = analyticObj.ProcessDictionary[process.Name];
            }
            else
            {
                relatedProcesses = new List<TimerProcess>();
            }
            relatedProcesses.Add(process);
            // Assigning back only matters when the list is new, because an existing list was
            // already changed in place by Add.
            analyticObj.ProcessDictionary[process.Name] = relatedProcesses;

            return process;
        }

        internal string GetAllAnalyticsString()
        {
            StringBuilder allAnalyticString = new StringBuilder("Sync Times: ");
            List<List<TimerProcess>> allTimerProcesses = ProcessDictionary.Values.ToList();

            // Outer Loop the Lists, AKA for each process type...
            foreach (List<TimerProcess> processes in allTimerProcesses)
            {
                string events = GetProcessInstancesString(processes);
                // Empty lists produce an empty string and are skipped. The first event follows
                // "Sync Times: " on the same line, because the header is not ended with a newline.
                if (events.Trim() == string.Empty) continue;
                allAnalyticString.AppendLine("***" + events);
            }
            return allAnalyticString.ToString();
        }

        private string GetProcessInstancesString(List<TimerProcess> process)
        {
            int instanceCount = process.Count();
            if (instanceCount < 1) return string.Empty;
            string formatString = @"hh\:mm\:ss\.fff";

            string processTimes = string.Empty;
            if (instanceCount == 1)
            {
                processTimes = "Total time (hh:mm:sec) = " + process[0].Timer.Elapsed.ToString(formatString);
            }
            else
            {
                // Ticks are summed and then divided as integers, so the average is truncated. For
                // example, runs of 2 s, 3 s and 4 s give a total of 00:00:09.000 and an average of
                // 00:00:03.000.
                TimeSpan totalTimeSpan = new TimeSpan(process.Sum(t => t.Timer.Elapsed.Ticks));
                long averageTimeTicks = totalTimeSpan.Ticks / instanceCount;
                TimeSpan averageTimeSpan = new TimeSpan(averageTimeTicks);
                processTimes = $"Total time (hh:mm:sec) = {totalTimeSpan.ToString(formatString)}, Total Instances = {instanceCount}, Average time per instance = {averageTimeSpan.ToString(formatString)}";
            }
            // The first entry supplies the name; every entry in the list shares it, because the
            // lists are keyed by name.
            return process[0].Name + ": " + processTimes;
        }

        internal class TimerProcess
        {
            internal Stopwatch Timer { get; set; }
            internal string Name { get; set; }
            internal string InstanceDescription { get; set; }
            internal int RunCount = 0;
        }
    }
}
