/*
 * Collects four kinds of rows that point at one number plan listing: standard directories,
 * directory lines, a further directory table and alternate range listings. Each is joined from
 * this GUID to a listing GUID column in its table.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;


namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class NumberPlanListing : Unique.Lib.Model.Display.NumberPlanListing
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectory", TargetColumn = "NumberPlanListingGUID")]
		[Ignore]
		public IEnumerable<StandardDirectory> StandardDirectoryRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLine", TargetColumn = "NumberPlanListingGUID")]
		[Ignore]
		public IEnumerable<DirectoryLine> DirectoryLineRecords { get; set; }
		/// <summary>
		/// The target column here is spelled NumberPlanListingGuid, with lowercase letters after
		/// the G, unlike the other three joins.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDirectory", TargetColumn = "NumberPlanListingGuid")]
		[Ignore]
		public IEnumerable<CiscoDirectory> CiscoDirectoryRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanAlternateRangeListing", TargetColumn = "NumberPlanListingGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.NumberPlanAlternateRangeListing> NumberPlanAlternateRangeListingRecords { get; set; }
	}
}
