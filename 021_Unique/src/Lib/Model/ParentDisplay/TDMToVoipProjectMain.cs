/*
 * Extends the display project with two child collections keyed on its GUID: the project's items
 * and its log sessions. Because the sessions use the ParentDisplay type, a project can carry a
 * two-level tree of sessions and their log items.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectMain : Unique.Lib.Model.Display.TDMToVoipProjectMain {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipProjectItems", TargetColumn = "ProjectGuid")]
        [Ignore]
        public IEnumerable<TDMToVoipProjectItem> TDMToVoipProjectItemRecords { get; set; }
        /// <summary>
        /// Uses the ParentDisplay session declared alongside this class, so each session may carry
        /// its own TDMToVoipProjectLogItemRecords.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipProjectLogSession", TargetColumn = "ProjectGuid")]
        [Ignore]
        public IEnumerable<TDMToVoipProjectLogSession> TDMToVoipProjectLogSessionRecords { get; set; }

    }

}
