/*
 * Extends the Display ConnectionGroup row with four child collections. Each is declared as rows of
 * another table whose ConnectionGroupGUID matches this row's GUID. Every collection is marked
 * Ignore, so it is not read as a column of this row.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroup : Unique.Lib.Model.Display.ConnectionGroup
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TerminalConnection", TargetColumn = "ConnectionGroupGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.TerminalConnection> TerminalConnectionRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionGroupRun", TargetColumn = "ConnectionGroupGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ConnectionGroupRun> ConnectionGroupRunRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionGroupSiteAssoc", TargetColumn = "ConnectionGroupGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ConnectionGroupSiteAssoc> ConnectionGroupSiteAssocRecords { get; set; }
        /// <summary>
        /// Unqualified ConnectionPath resolves to the ParentDisplay subclass in this namespace, so
        /// each path item can carry its own child collections in turn.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionPath", TargetColumn = "ConnectionGroupGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<ConnectionPath> ConnectionPathRecords { get; set; }
    }

}
