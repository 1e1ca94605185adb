/*
 * Parent-display StandardDirectory that adds five child collections to the Display directory
 * model, each linked by the child table's StandardDirectoryGUID column matching this directory's
 * GUID. The collections are null until something outside this class fills them.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardDirectory : Unique.Lib.Model.Display.StandardDirectory
  {
    public StandardDirectory() 
    {

    }
    /// <summary>
    /// PhoneBookListing and Assignment are unqualified, so unlike the Display-qualified lists they
    /// are not taken from the Display namespace.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookListing", TargetColumn = "StandardDirectoryGUID")]
    public IEnumerable<PhoneBookListing> PhoneBookListingRecords { get; set; }
    /// <summary>
    /// Parent-display StandardButton element type, so a directory's buttons bring their own
    /// feature, speed-dial and intercom child collections.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardButton", TargetColumn = "StandardDirectoryGUID")]
    public IEnumerable<StandardButton> StandardButtonRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectoryCiscoDirectoryAssoc", TargetColumn = "StandardDirectoryGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardDirectoryCiscoDirectoryAssoc> StandardDirectoryCiscoDirectoryAssocRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectorySubscriberAssoc", TargetColumn = "StandardDirectoryGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardDirectorySubscriberAssoc> StandardDirectorySubscriberAssocRecords { get; set; }
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "Assignment", TargetColumn = "StandardDirectoryGUID")]
    public IEnumerable<Assignment> AssignmentRecords { get; set; }
  
  }
}
