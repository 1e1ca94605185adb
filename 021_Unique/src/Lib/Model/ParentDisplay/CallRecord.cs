/*
 * Extends the call record display model with three child collections: toll ticket details, toll
 * ticket operator station phone numbers, and conference call participant assignments. Each is
 * linked by matching this record's GUID against the child table's CallRecordGUID column.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CallRecord : Unique.Lib.Model.Display.CallRecord
    {
        #region Children
        /// <summary>
        /// All three children here use CallRecordGUID as their link column. Each one is an
        /// auto-property that stays null until it is assigned.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TollTicketDetail", TargetColumn = "CallRecordGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TollTicketDetail> TollTicketDetailRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TollTicketOpStationPhnNum", TargetColumn = "CallRecordGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TollTicketOpStationPhnNum> TollTicketOpStationPhnNumRecords {get;set;}
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConferenceCallParticipantAssignment", TargetColumn = "CallRecordGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ConferenceCallParticipantAssignment> ConferenceCallParticipantAssignmentRecords {get;set;}
        #endregion
    }
}
