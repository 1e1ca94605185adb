/*
 * Parent-display SpeedDialGroup that extends the Display model with one child collection of group
 * member records.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class SpeedDialGroup : Unique.Lib.Model.Display.SpeedDialGroup
  {
    public SpeedDialGroup() 
    {

    }
    /// <summary>
    /// Rows of SpeedDialGroupMember whose SpeedDialGroupGUID equals this group's GUID; Ignore marks
    /// it as not a column.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "SpeedDialGroupMember", TargetColumn = "SpeedDialGroupGUID")]
    public IEnumerable<Unique.Lib.Model.Display.SpeedDialGroupMember> SpeedDialGroupMemberRecords { get; set; }
  
  }
}
