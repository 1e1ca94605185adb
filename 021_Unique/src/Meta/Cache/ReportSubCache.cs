/*
 * Keeps a thread-safe dictionary of full report configurations keyed by string, which starts empty
 * when the cache is built.
 */
using System.Collections.Concurrent;

using Unique.Meta.Report;


namespace Unique.Meta.Cache
{
    public class ReportSubCache
    {
        public ReportSubCache()
        {
            ReportCache = new ConcurrentDictionary<string, FullReportConfig>();
        }
        public ConcurrentDictionary<string, FullReportConfig> ReportCache { get; set; }
    }

}
