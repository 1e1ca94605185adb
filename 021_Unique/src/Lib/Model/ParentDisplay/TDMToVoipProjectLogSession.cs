/*
 * Extends the display log session with the log items recorded under it, matched on the session's
 * GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectLogSession : Unique.Lib.Model.Display.TDMToVoipProjectLogSession {

        /// <summary>
        /// Holds rows of TDMToVoipProjectLogItems whose SessionGuid equals this GUID, typed as the
        /// Display item rather than the ParentDisplay one.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipProjectLogItems", TargetColumn = "SessionGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TDMToVoipProjectLogItem> TDMToVoipProjectLogItemRecords { get; set; }

    }

}
