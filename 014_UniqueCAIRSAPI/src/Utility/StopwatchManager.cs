/*
 * Keeps named stopwatches in a concurrent dictionary, so timings can be started, stopped and
 * reported by key. Start creates or resumes a watch, Stop pauses it, and AllValues lists each
 * elapsed time.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Diagnostics;

namespace Unique.CAIRS.API.Utility
{
    public class StopwatchManager
    {
        private ConcurrentDictionary<string, Stopwatch> m_dictWatch = new ConcurrentDictionary<string, Stopwatch>();

        public Stopwatch Start(string key, bool restart)
        {
            Stopwatch watch;

            if (!m_dictWatch.TryGetValue(key, out watch))
            {
                // GetOrAdd returns any watch that another thread added for this key in the
                // meantime, so both callers share it.
                watch = m_dictWatch.GetOrAdd(key, new Stopwatch());
            }
            else
            {
                // Without restart, time keeps adding up: a watch stopped at 2 s resumes from 2 s,
                // while a restart begins again at 0.
                if (restart)
                {
                    watch.Reset();
                }
            }

            watch.Start();

            return watch;
        }

        public void Stop(string key)
        {
            Stopwatch watch;

            if (m_dictWatch.TryGetValue(key, out watch))
            {
                watch.Stop();
            }
        }

        public void ResetAll()
        {
            // Watches already returned by Start keep working but no longer appear in AllValues.
            m_dictWatch = new ConcurrentDictionary<string, Stopwatch>();
        }

        public string AllValues()
        {
            string allValues = string.Empty;

            foreach (KeyValuePair<string, Stopwatch> kvp in m_dictWatch)
            {
                // Each entry starts with a newline, as in newline + "load: 00:00:01.5000000"; with
                // no entries the result is an empty string.
                allValues += System.Environment.NewLine;
                allValues += kvp.Key;
                allValues += ": ";
                allValues += kvp.Value.Elapsed.ToString();
            }

            return allValues;
        }
        public override string ToString()
        {
            return AllValues();
        }
    }
}
