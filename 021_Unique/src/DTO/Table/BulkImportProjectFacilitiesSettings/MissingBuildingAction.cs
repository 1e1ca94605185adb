/*
 * Action when a facilities import finds a building missing; Default is 0.
 */
namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
	public enum MissingBuildingAction : byte
	{
		Default = 0,
		Do_Not_Import = 1,
		Create_with_Default_Building_Type = 2,
	}
}
