/*
 * Extends the Display user-locale model with three child collections: CTI route points, device
 * information groups and device profile information groups. Each is matched on a UserLocaleGuid
 * column equal to this locale's GUID.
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
	public class CiscoUserLocale : Unique.Lib.Model.Display.CiscoUserLocale
	{
		/// <summary>
		/// CiscoCtiRoutePoint is unqualified, unlike its siblings. It binds to a ParentDisplay type
		/// of that name if one exists, before falling back to the using directives.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "UserLocaleGuid")]
		[Ignore]
		public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "UserLocaleGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceProfileInformationGroup", TargetColumn = "UserLocaleGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceProfileInformationGroup> CiscoDeviceProfileInformationGroupRecords { get; set; }
	}
}
