/*
 * Byte-sized point at which a work order script runs: on send (0) or on commit (1).
 */
namespace Unique.DTO.Table.SwitchScriptTableAssoc
{
	public enum WorkOrderRuntime : byte
	{
		OnSend					= 0,
		OnCommit				= 1
	}
}
