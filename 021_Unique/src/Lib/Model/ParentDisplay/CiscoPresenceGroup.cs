/*
 * Adds two child collections to the Display CiscoPresenceGroup model: protocol information groups
 * and intercoms. Each is matched on a PresenceGroupGuid column equal to this group's GUID.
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
	public class CiscoPresenceGroup : Unique.Lib.Model.Display.CiscoPresenceGroup
	{
		/// <summary>
		/// The element type is qualified to the Display class because a ParentDisplay class of the
		/// same name is declared in this namespace.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoProtocolSpecificInformationGroup", TargetColumn = "PresenceGroupGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoProtocolSpecificInformationGroup> CiscoProtocolSpecificInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoIntercom", TargetColumn = "PresenceGroupGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoIntercom> CiscoIntercomRecords { get; set; }
	}
}
