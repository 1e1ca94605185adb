/*
 * Extends the Display soft-key template model with two child collections: device information
 * groups and device profile information groups. Both are matched on their SoftkeyTemplateGuid
 * column against this template's GUID.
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
	public class CiscoSoftKeyTemplate : Unique.Lib.Model.Display.CiscoSoftKeyTemplate
	{
		/// <summary>
		/// The device information group table is also linked from CiscoPhone,
		/// CiscoServicesProvisioning and CiscoUserLocale, each through a different column.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "SoftkeyTemplateGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceProfileInformationGroup", TargetColumn = "SoftkeyTemplateGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceProfileInformationGroup> CiscoDeviceProfileInformationGroupRecords { get; set; }
	}
}
