/*
 * Picks how a label and its data value are laid out, stored as bytes 0 to 5.
 */
namespace Unique.DTO.Table.BaseReportConfigurationSection
{
	public enum TextAndDataOutputOption : byte
	{
		Text_Space_Data = 0,
		Text_Tab_Data = 1,
		Keep_With_Next_Text = 2,
		Left_Justify_Text_Right_Justify_Data = 3,
		Center = 4,
		Right_Justify = 5,
	}
}
