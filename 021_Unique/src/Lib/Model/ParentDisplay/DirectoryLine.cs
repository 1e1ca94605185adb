/*
 * Extends Display.DirectoryLine with twelve collections of records that refer back to a line's
 * GUID. Each collection is declared by a ForeignKey attribute that names the target table and
 * column, and each is marked Ignore. The constructor sets none of them, so every collection is
 * null until something assigns it.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DirectoryLine : Display.DirectoryLine
	{
		/// <summary>
		/// The matching column in SwitchHuntGroupMember is named Member, not a column ending in
		/// GUID, so a search for DirectoryLineGUID will not find this link.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroupMember", TargetColumn = "Member")]
		[Ignore]
		public IEnumerable<Display.SwitchHuntGroupMember> SwitchHuntGroupMemberRecords { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberDirectoryAssoc", TargetColumn = "DirectoryLineGUID")]
		[Ignore]
		public IEnumerable<Display.SubscriberDirectoryAssoc> SubscriberDirectoryAssocRecords { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroupMemberHiPath", TargetColumn = "DirectoryLineGUID")]
		[Ignore]
		public IEnumerable<Display.SwitchHuntGroupMemberHiPath> SwitchHuntGroupMemberHiPathRecords { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookListing", TargetColumn = "DirectoryLineGUID")]
		[Ignore]
		public IEnumerable<PhoneBookListing> PhoneBookListingRecords { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryAlternateName", TargetColumn = "DirectoryMainGUID")]
		[Ignore]
		public IEnumerable<Display.DirectoryAlternateName> DirectoryAlternateNameRecords { get; set; }
		
		/// <summary>
		/// Self-reference: holds the lines whose PrimaryDirectoryLineListingGUID equals this line's
		/// GUID. Because the element type is this class, each child line carries the same twelve
		/// collections.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLine", TargetColumn = "PrimaryDirectoryLineListingGUID")]
		[Ignore]
		public IEnumerable<DirectoryLine> DirectoryLineRecords { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineListings", TargetColumn = "DirectoryLineGUID")]
		[Ignore]
		public IEnumerable<Display.DirectoryLineListing> DirectoryLineListingRecords { get; set; }
		
		/// <summary>
		/// OfficeHuntGroupMember is linked twice, here through its Number column and again below
		/// through Forward_Number. A line's GUID can therefore appear in either role, and the two
		/// lists stay separate.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "OfficeHuntGroupMember", TargetColumn = "Number")]
		[Ignore]
		public IEnumerable<Display.OfficeHuntGroupMember> OfficeHuntGroupMemberRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "OfficeHuntGroupMember", TargetColumn = "Forward_Number")]
		[Ignore]
		public IEnumerable<Display.OfficeHuntGroupMember> OfficeHuntGroupMember_Forward_Number_Records { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "AutomaticCallDistributionMember", TargetColumn = "DirLineGUID")]
		[Ignore]
		public IEnumerable<Display.AutomaticCallDistributionMember> AutomaticCallDistributionMemberRecords { get; set; }
		
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SpeedDialGroup", TargetColumn = "DirectoryLineGUID")]
		[Ignore]
		public IEnumerable<SpeedDialGroup> SpeedDialGroupRecords { get; set; }
		
		/// <summary>
		/// This links through SwitchHuntGroup's Pilot_Member column rather than a GUID-named
		/// column.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroup", TargetColumn = "Pilot_Member")]
		[Ignore]
		public IEnumerable<SwitchHuntGroup> SwitchHuntGroupRecords { get; set; }


		public DirectoryLine()
		{
		}
	}
}
