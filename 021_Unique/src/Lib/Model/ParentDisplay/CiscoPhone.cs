/*
 * Extends the Display CiscoPhone model with child collections for tables that reference a phone.
 * Each collection is linked from the phone's GUID column to a column in the target table. The
 * added properties are plain settable enumerables and nothing here fills them, so each stays null
 * until something assigns it. Two of the properties point at the same login table through
 * different columns.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Lib.Model.ParentDisplay;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// The base type is fully qualified because, inside this namespace, the bare name CiscoPhone
	/// would mean this class itself.
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class CiscoPhone : Unique.Lib.Model.Display.CiscoPhone
	{
		/// <summary>
		/// The element type is qualified with the Display namespace, so it is the Display row
		/// rather than the ParentDisplay class of the same name declared alongside.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoProductSpecificConfigurationLayoutGroup", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoProductSpecificConfigurationLayoutGroup> CiscoProductSpecificConfigurationLayoutGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoProtocolSpecificInformationGroup", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoProtocolSpecificInformationGroup> CiscoProtocolSpecificInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceProfileInformationGroup", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceProfileInformationGroup> CiscoDeviceProfileInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDoNotDisturbGroup", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDoNotDisturbGroup> CiscoDoNotDisturbGroupRecords { get; set; }

		/// <summary>
		/// Holds login rows whose physical-set column carries this phone's GUID. The next property
		/// reads the same table through its profile column, so a login row can appear here on one
		/// phone and under the profile property of another phone, or of this one.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoExtensionMobilityLogin", TargetColumn = "PhysicalSetCiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoExtensionMobilityLogin> CiscoExtensionMobilityLoginRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoExtensionMobilityLogin", TargetColumn = "ProfileCiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoExtensionMobilityLogin> CiscoExtensionMobilityLogin_ProfileCiscoPhone_Records { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetCiscoPhoneAssoc", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.StandardSetCiscoPhoneAssoc> StandardSetCiscoPhoneAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobCiscoAssoc", TargetColumn = "CiscoGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobCiscoAssoc> PreventiveMaintenanceJobCiscoAssocRecords { get; set; }

		/// <summary>
		/// WorkPackage is unqualified, unlike the Display-qualified properties. It resolves first
		/// to a type of that name in the ParentDisplay namespace, then in the enclosing namespaces,
		/// and only after that through the using directives.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "CiscoPhoneGUID")]
		[Ignore]
		public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoMlppAndConfidentialAccessLevelInformationGroup> CiscoMlppAndConfidentialAccessLevelInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "Assignment", TargetColumn = "CiscoSetGUID")]
		[Ignore]
		public IEnumerable<Assignment> AssignmentRecords { get; set; }

		/// <summary>
		/// Keyed GUID to GUID, so cache rows share this phone's own identifier rather than holding
		/// a separate phone reference column.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoAPICache", TargetColumn = "GUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoAPICache> CiscoAPICacheRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoButton", TargetColumn = "CiscoPhoneGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoButton> CiscoButtonRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCertificationAuthorityProxyFunctionInformationGroup", TargetColumn = "CiscoPhoneGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoCertificationAuthorityProxyFunctionInformationGroup> CiscoCertificationAuthorityProxyFunctionInformationGroupRecords { get; set; }
	}
}
