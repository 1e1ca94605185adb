/*
 * Times a series of repeated operations one at a time with a Stopwatch, adding up the elapsed time
 * and the count. It reports the mean only once at least MinimumEntries runs have ended.
 */
using System;
using System.Diagnostics;
using Unique.Utilities;

namespace Unique.Meta.Diagnostics
{
    public class AverageDuration
	{
		private Stopwatch m_current;
		private int m_count;
		private TimeSpan m_totalElapsed;
        public int MinimumEntries { get; set; } = 10;

        public AverageDuration()
        {
            this.m_totalElapsed = default(TimeSpan);
        }

		public void StartNext()
		{
			this.m_current = Stopwatch.StartNew();
		}

		/// <summary>
		/// Must follow StartNext: m_current is null otherwise, so a call without a pending start
		/// throws NullReferenceException.
		/// </summary>
		public void EndCurrent()
		{
			this.m_current.Stop();
			this.m_count++;
			this.m_totalElapsed = this.m_totalElapsed.Add(this.m_current.Elapsed);
			this.m_current = null;
		}

		public string GetAverage(string dataName)
		{
			if(this.m_count < this.MinimumEntries) return string.Empty;

			// For example, 25,000,000 ticks over 10 entries gives 2,500,000 ticks, a quarter of a
			// second; integer division drops any leftover ticks.
			long raw = this.m_totalElapsed.Ticks;
			TimeSpan average = new TimeSpan(raw / this.m_count);
			return "Average time per " + dataName + ": " + DateTimeManip.TimeSpanToString(average, true, true, true);
		}
	}
}
