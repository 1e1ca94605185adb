/*
 * Action for a missing terminal-path association, Default 0 through Create_Entire_Range 3.
 */
namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
	public enum MissingTerminalPathAssocAction : byte
	{
		Default = 0,
		Do_Not_Import = 1,
		Create_Missing_Association = 2,
		Create_Entire_Range = 3,
	}
}
