/*
 * Reuses Display.BuildingEmergencyResponseLocationList unchanged under ParentDisplay with the same
 * attributes.
 */
namespace Unique.Lib.Model.ParentDisplay
{
	using Unique.Lib.Model.Display;
	using Unique.Lib.NPoco;

	[ExplicitColumns]
	[DisplayModel]
	public class BuildingEmergencyResponseLocationList : Display.BuildingEmergencyResponseLocationList
	{
	}
}
