/*
 * Parent-display StandardReportType that adds the reports of this type as a child collection.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardReportType : Unique.Lib.Model.Display.StandardReportType
  {
    public StandardReportType() 
    {

    }
    /// <summary>
    /// Parent-display StandardReportMain elements, so each report brings its own five child
    /// collections.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardReportMain", TargetColumn = "StandardReportTypeGUID")]
    public IEnumerable<StandardReportMain> StandardReportMainRecords { get; set; }
  
  }
}
