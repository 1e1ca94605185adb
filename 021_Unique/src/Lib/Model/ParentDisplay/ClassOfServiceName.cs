/*
 * Mirrors ClassOfRestrictionName for classes of service. It links directory line properties,
 * switch entries and authorization codes to this name's GUID through COSNameGUID, NameGuid and
 * ClassOfServiceGUID.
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
	public class ClassOfServiceName : Unique.Lib.Model.Display.ClassOfServiceName
	{
		/// <summary>
		/// Shares the DirectoryLineProperties and AuthorizationCode tables with
		/// ClassOfRestrictionName, reached here through the service-specific columns instead.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "COSNameGUID")]
		[Ignore]
		public IEnumerable<DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchClassOfService", TargetColumn = "NameGuid")]
		[Ignore]
		public IEnumerable<SwitchClassOfService> SwitchClassOfServiceRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "ClassOfServiceGUID")]
		[Ignore]
		public IEnumerable<AuthorizationCode> AuthorizationCodeRecords { get; set; }
	}
}
