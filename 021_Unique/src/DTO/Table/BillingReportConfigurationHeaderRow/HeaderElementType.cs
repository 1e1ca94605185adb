/*
 * Shares codes 0 to 3 with section elements; 1000 and 1001 exceed a byte, so short.
 */
namespace Unique.DTO.Table.BillingReportConfigurationHeaderRow
{
	public enum HeaderElementType : short
	{
		Text_Only = 0,
		Data_Field_Value = 1,
		Horizontal_Line = 2,
		Empty_Row = 3,
		Page_Numbering = 1000,
		Date_And_Time_Generated = 1001,
	}
}
