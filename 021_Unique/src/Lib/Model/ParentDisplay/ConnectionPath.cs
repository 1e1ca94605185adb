/*
 * Extends the Display ConnectionPath row with five child collections. Each is declared as rows of
 * another table whose ConnectionPathGUID equals this row's GUID, and each is marked Ignore rather
 * than mapped as a column.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionPath : Unique.Lib.Model.Display.ConnectionPath
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDeviceConnectionPath", TargetColumn = "ConnectionPathGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.NetworkDeviceConnectionPath> NetworkDeviceConnectionPathRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportDetail", TargetColumn = "ConnectionPathGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossImportDetail> CrossImportDetailRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossNetworkDevicePortPath", TargetColumn = "ConnectionPathGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossNetworkDevicePortPath> CrossNetworkDevicePortPathRecords { get; set; }
        /// <summary>
        /// This is the same CrossPath table that CrossConnect, CrossTerminal and ConnectionMultiple
        /// also link to, reached here through its ConnectionPathGUID column.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossPath", TargetColumn = "ConnectionPathGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossPath> CrossPathRecords { get; set; }
        /// <summary>
        /// ConnectionMultiple here is the ParentDisplay subclass, so each item brings its own two
        /// CrossPath collections, nesting one level deeper.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionMultiple", TargetColumn = "ConnectionPathGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<ConnectionMultiple> ConnectionMultipleRecords { get; set; }
    }

}
