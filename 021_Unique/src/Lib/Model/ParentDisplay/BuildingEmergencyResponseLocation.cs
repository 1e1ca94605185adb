/*
 * Adds to the Display emergency-location row one Ignore-marked collection of SetMain rows whose
 * EmergencyResponseLocationGUID equals this row's GUID; it is null until assigned.
 */
namespace Unique.Lib.Model.ParentDisplay
{
	using Unique.Lib.Model.Display;
	using Unique.Lib.NPoco;
	using System.Collections.Generic;

	[ExplicitColumns]
	[DisplayModel]
	public class BuildingEmergencyResponseLocation : Display.BuildingEmergencyResponseLocation
	{
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "EmergencyResponseLocationGUID"), Ignore]
		public IEnumerable<SetMain> SetMainRecords { get; set; }
	}
}
