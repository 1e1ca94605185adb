/*
 * Byte-sized scope of a switch setting: none, global or common.
 */
namespace Unique.DTO.Table.SwitchSettingDefinition
{
	public enum SettingType : byte
	{
		None					= 0,
		Global					= 1,
		Common					= 2
	}
}
