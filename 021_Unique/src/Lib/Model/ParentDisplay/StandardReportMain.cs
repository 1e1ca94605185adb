/*
 * Parent-display StandardReportMain: the Display report model plus five child collections for its
 * emails, process email logs, process runs, schedules and searches. Each ForeignKey attribute
 * pairs this record's GUID with the named column in the named table, and every element type is a
 * Display class.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardReportMain : Unique.Lib.Model.Display.StandardReportMain
  {
    /// <summary>
    /// The constructor sets nothing, so all five collection properties start out null; callers must
    /// check before enumerating.
    /// </summary>
    public StandardReportMain() 
    {

    }
    /// <summary>
    /// Email rows whose StandardReportMainGUID equals this report's GUID.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardReportEmail", TargetColumn = "StandardReportMainGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardReportEmail> StandardReportEmailRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardReportProcessEmailLog", TargetColumn = "StandardReportProcessMainGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardReportProcessEmailLog> StandardReportProcessEmailLogRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardReportProcessMain", TargetColumn = "StandardReportMainGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardReportProcessMain> StandardReportProcessMainRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardReportSchedule", TargetColumn = "StandardReportMainGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardReportSchedule> StandardReportScheduleRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardReportSearch", TargetColumn = "StandardReportMainGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardReportSearch> StandardReportSearchRecords { get; set; }
  
  }
}
