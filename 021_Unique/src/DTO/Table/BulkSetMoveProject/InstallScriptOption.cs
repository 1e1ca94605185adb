/*
 * Whether a set move's install script runs as Standard (0) or is Do_Not_Run (1).
 */
namespace Unique.DTO.Table.BulkSetMoveProject
{
	public enum InstallScriptOption : byte
	{
		Standard = 0,
		Do_Not_Run = 1,
	}
}
