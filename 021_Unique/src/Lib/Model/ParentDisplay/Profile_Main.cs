/*
 * Extends the Display profile record with one collection for each table that stores this profile's
 * GUID. Each collection is declared through a ForeignKey attribute and marked [Ignore]. Most
 * targets link through a ProfileGUID column, but ProfileAdministrator is linked twice: once
 * through AdministratorProfileGUID and once through ProfileGUID. Display groups, subscribers and
 * switch associations use ParentDisplay types, so their nested collections come along. The rest
 * are flat Display records.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class Profile_Main : Display.Profile_Main
	{
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileActionAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileActionAssoc> ProfileActionAssocRecords { get; set; }

		/// <summary>
		/// This collection holds rows whose AdministratorProfileGUID holds this profile's GUID. The
		/// next property reads the same table through ProfileGUID, so the two sets generally
		/// differ.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileAdministrator",
					TargetColumn = "AdministratorProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileAdministrator> ProfileAdministratorRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileAdministrator",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileAdministrator> ProfileAdministrator_Profile_Records { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "CoreDisplayProfile",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.CoreDisplayProfile> CoreDisplayProfileRecords { get; set; }

		/// <summary>
		/// This collection is typed as the ParentDisplay group, whose own collections link to
		/// ProfileDisplayField by ProfileGUID and by DisplayKey.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileDisplayGroup",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<ProfileDisplayGroup> ProfileDisplayGroupRecords { get; set; }

		/// <summary>
		/// This collection is typed as the ParentDisplay SubscriberMain rather than a Display
		/// class.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "SubscriberMain",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<SubscriberMain> SubscriberMainRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileFieldRequired",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileFieldRequired> ProfileFieldRequiredRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileFieldRestriction",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileFieldRestriction> ProfileFieldRestrictionRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileMenuAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileMenuAssoc> ProfileMenuAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileNumberPlanAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileNumberPlanAssoc> ProfileNumberPlanAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileOrgAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileOrgAssoc> ProfileOrgAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileSiteAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileSiteAssoc> ProfileSiteAssocRecords { get; set; }

		/// <summary>
		/// The table name Profile_Switch_Associations differs from the class name
		/// ProfileSwitchAssoc, and TargetTable must keep the database spelling.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "Profile_Switch_Associations",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<ProfileSwitchAssoc> ProfileSwitchAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "ProfileSystemAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileSystemAssoc> ProfileSystemAssocRecords { get; set; }

		/// <summary>
		/// This is another underscored table name, singular here, unlike
		/// Profile_Switch_Associations above.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "Profile_Work_Center_Association",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.ProfileWorkCenterAssoc> ProfileWorkCenterAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "UserProfileAssoc",
					TargetColumn = "ProfileGUID")]
		[Ignore]
		public IEnumerable<Display.UserProfileAssoc> UserProfileAssocRecords { get; set; }
	}
}
