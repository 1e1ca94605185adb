/*
 * When a set move's delete script runs: before install, after install, or not at all.
 */
namespace Unique.DTO.Table.BulkSetMoveProject
{
	public enum DeleteScriptOption : byte
	{
		Run_Before_Install = 0,
		Run_After_Install = 1,
		Do_Not_Run = 2,
	}
}
