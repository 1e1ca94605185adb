/*
 * Extends the Display CiscoServicesProvisioning model with the device information groups whose
 * ServicesProvisioningGuid matches this record's GUID. The collection is a plain auto-property, so
 * it stays null until something assigns it.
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
	public class CiscoServicesProvisioning : Unique.Lib.Model.Display.CiscoServicesProvisioning
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "ServicesProvisioningGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
	}
}
