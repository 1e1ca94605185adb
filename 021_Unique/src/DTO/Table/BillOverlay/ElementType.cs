/*
 * Codes the kinds of element that can be placed on a bill overlay, as short values 0 through 8.
 */
namespace Unique.DTO.Table.BillOverlay
{
	public enum ElementType : short
	{
		Billing_Address = 0,
		Horizontal_Line = 1,
		Text = 2,
		Image = 3,
		Statement_Balance_Summary = 4,
		Account_Bar_Code = 5,
		Account_Overdue_Status = 6,
		Account_Closed_Text = 7,
		Subscriber_Name = 8,
	}
}
