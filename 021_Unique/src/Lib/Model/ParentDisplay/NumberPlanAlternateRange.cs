/*
 * Adds the listing rows of one alternate range, matched on
 * NumberPlanAlternateRangeListing.NumberPlanAlternateRangeGUID. NumberPlanListing reads the same
 * table from the listing side, keyed on NumberPlanListingGUID instead.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanAlternateRange : Unique.Lib.Model.Display.NumberPlanAlternateRange
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanAlternateRangeListing", TargetColumn = "NumberPlanAlternateRangeGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.NumberPlanAlternateRangeListing> NumberPlanAlternateRangeListingRecords { get; set; }
	}
}
