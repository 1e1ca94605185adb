/*
 * Codes four report section element kinds as short values 0 to 3.
 */
namespace Unique.DTO.Table.BaseReportConfigurationSection
{
	public enum CommonReportElementType : short
	{
		Text_Only = 0,
		Data_Field_Value = 1,
		Horizontal_Line = 2,
		Empty_Row = 3,
	}
}
