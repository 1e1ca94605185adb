/*
 * Extends the Display commanding officer model with the subscriber, TCO, site and organization
 * records that point to it. Each points through a CommandingOfficerGUID column holding this
 * officer's GUID.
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
	public class CommandingOfficer : Unique.Lib.Model.Display.CommandingOfficer
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberMain", TargetColumn = "CommandingOfficerGUID")]
		[Ignore]
		public IEnumerable<SubscriberMain> SubscriberMainRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "TCOMain", TargetColumn = "CommandingOfficerGUID")]
		[Ignore]
		public IEnumerable<TCOMain> TCOMainRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "Site", TargetColumn = "CommandingOfficerGUID")]
		[Ignore]
		public IEnumerable<Site> SiteRecords { get; set; }

		/// <summary>
		/// The OrgData table maps to OrgDatum elements. As with the other three, the type name is
		/// unqualified and resolves by namespace lookup before the using directives.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "OrgData", TargetColumn = "CommandingOfficerGUID")]
		[Ignore]
		public IEnumerable<OrgDatum> OrgDatumRecords { get; set; }
	}
}
