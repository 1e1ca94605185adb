/*
 * Hangs six child collections off a number plan: dial plan templates, profile links, alternate
 * ranges, listings, and site and switch associations. Five of them join on a column named
 * NumberPlanGUID; only the dial plan collection uses NumberPlanMainGUID. Alternate ranges and
 * listings are typed as ParentDisplay classes, so they carry their own collection properties.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanMain : Unique.Lib.Model.Display.NumberPlanMain
	{
		/// <summary>
		/// The attribute targets the table Interface911_DialPlans, while the elements are typed as
		/// the Display class Template911_DialPlan.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Interface911_DialPlans", TargetColumn = "NumberPlanMainGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.Template911_DialPlan> Template911_DialPlanRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ProfileNumberPlanAssoc", TargetColumn = "NumberPlanGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ProfileNumberPlanAssoc> ProfileNumberPlanAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanAlternateRange", TargetColumn = "NumberPlanGUID")]
		[Ignore]
		public IEnumerable<NumberPlanAlternateRange> NumberPlanAlternateRangeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanListing", TargetColumn = "NumberPlanGUID")]
		[Ignore]
		public IEnumerable<NumberPlanListing> NumberPlanListingRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanSiteAssociation", TargetColumn = "NumberPlanGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.NumberPlanSiteAssociation> NumberPlanSiteAssociationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanSwitchAssociation", TargetColumn = "NumberPlanGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.NumberPlanSwitchAssociation> NumberPlanSwitchAssociationRecords { get; set; }
	}
}
