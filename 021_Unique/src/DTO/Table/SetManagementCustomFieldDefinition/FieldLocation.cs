/*
 * Byte-sized location of a custom field: set main, directory line or button.
 */
namespace Unique.DTO.Table.SetManagementCustomFieldDefinition
{
	public enum FieldLocation : byte
	{
		Set_Main			= 0,
		Directory_Line		= 1,
		Button				= 2,
	}
}
