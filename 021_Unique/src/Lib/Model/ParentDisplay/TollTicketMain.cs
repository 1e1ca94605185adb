/*
 * Extends the display toll ticket with three child collections, each matched from its GUID to a
 * TTMainGUID column: control-number assignments, ticket details and conference-call ticket
 * details. ControlNumbersAssigned is also a child of TollTicketControlNumber, keyed there on
 * Control_Number_Guid.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketMain : Unique.Lib.Model.Display.TollTicketMain {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumbersAssigned", TargetColumn = "TTMainGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ControlNumbersAssigned> ControlNumbersAssignedRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TollTicketDetail", TargetColumn = "TTMainGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TollTicketDetail> TollTicketDetailRecords { get; set; }
        /// <summary>
        /// ConferenceCallTicketDetail is written without the Display prefix, unlike the other two
        /// element types.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConferenceCallTicketDetail", TargetColumn = "TTMainGUID")]
        [Ignore]
        public IEnumerable<ConferenceCallTicketDetail> ConferenceCallTicketDetailRecords { get; set; }

    }

}
