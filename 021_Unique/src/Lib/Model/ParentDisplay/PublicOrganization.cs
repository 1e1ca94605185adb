/*
 * Extends the Display organization record with billed-assignment association rows and user
 * references whose PublicOrganizationGUID holds its GUID. The user references use the
 * ParentDisplay type, so their own collections stay available.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PublicOrganization : Display.PublicOrganization
	{
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "BilledAssignmentPublicOrganizationAssoc",
					TargetColumn = "PublicOrganizationGUID")]
		[Ignore]
		public IEnumerable<Display.BilledAssignmentPublicOrganizationAssoc> BilledAssignmentPublicOrganizationAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "UserReference",
					TargetColumn = "PublicOrganizationGUID")]
		[Ignore]
		public IEnumerable<UserReference> UserReferenceRecords { get; set; }
	}
}
