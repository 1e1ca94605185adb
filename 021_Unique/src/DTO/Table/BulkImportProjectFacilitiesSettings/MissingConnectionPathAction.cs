/*
 * Action for a missing connection path, from Default 0 to Create_Missing_Range 3.
 */
namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
	public enum MissingConnectionPathAction : byte
	{
		Default = 0,
		Do_Not_Import = 1,
		Create_Single_Path = 2,
		Create_Missing_Range = 3,
	}
}
