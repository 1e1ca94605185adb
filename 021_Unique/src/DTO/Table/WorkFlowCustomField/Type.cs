/*
 * Byte-sized kind of a workflow custom field: yes/no, text, date or dropdown.
 */
namespace Unique.DTO.Table.WorkFlowCustomField
{
	public enum Type : byte
	{
		YesNo						= 0,
		Text						= 1,
		EntryDate					= 2,
		Dropdown					= 3
	}
}
