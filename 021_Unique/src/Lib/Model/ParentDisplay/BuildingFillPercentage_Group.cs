/*
 * Reuses Display.BuildingFillPercentage_Group unchanged under ParentDisplay with the same
 * attributes.
 */
namespace Unique.Lib.Model.ParentDisplay
{
	using Unique.Lib.Model.Display;
	using Unique.Lib.NPoco;

	[ExplicitColumns]
	[DisplayModel]
	public class BuildingFillPercentage_Group : Display.BuildingFillPercentage_Group
	{
	}
}
