/*
 * Extends the Display ticket detail model with the participant assignments whose
 * Conference_Call_Detail_GUID equals this detail's GUID. The collection stays null until something
 * assigns it.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Lib.Model.ParentDisplay;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class ConferenceCallTicketDetail : Unique.Lib.Model.Display.ConferenceCallTicketDetail
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ConferenceCallParticipantAssignment", TargetColumn = "Conference_Call_Detail_GUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConferenceCallParticipantAssignment> ConferenceCallParticipantAssignmentRecords { get; set; }
	}
}
