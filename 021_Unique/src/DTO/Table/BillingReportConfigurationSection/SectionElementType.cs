/*
 * Report section element codes: 0 to 3 are the shared generic kinds, call record detail sits in
 * the 4000 block, one-time charges in 5000 and recurring charges in 6000, so values above 255 need
 * a short.
 */
namespace Unique.DTO.Table.BillingReportConfigurationSection
{
	public enum SectionElementType : short
	{
		Text_Only = 0,
		Data_Field_Value = 1,
		Horizontal_Line = 2,
		Empty_Row = 3,
		Call_Record_Detail = 4000,
		Call_Record_Detail_Separated_By_Call_Type = 4001,
		Reimbursable_Call_Record_Detail = 4002,
		NonReimbursable_Call_Record_Detail = 4003,
		Reimbursable_Call_Record_Detail_Separated_By_Call_Type = 4004,
		NonReimbursable_Call_Record_Detail_Separated_By_Call_Type = 4005,
		Call_Record_Summary_By_Call_Type = 4006,
		/// <summary>
		/// In the 5000 and 6000 blocks each triple runs plain, reimbursable, nonreimbursable: 5000
		/// to 5002 detail, 5003 to 5005 summary by item.
		/// </summary>
		One_Time_Charge_Detail = 5000,
		Reimbursable_One_Time_Charge_Detail = 5001,
		NonReimbursable_One_Time_Charge_Detail = 5002,
		OneTime_Charge_Summary_by_Item = 5003,
		Reimbursable_OneTime_Charge_Summary_by_Item = 5004,
		NonReimbursable_OneTime_Charge_Summary_by_Item = 5005,
		Recurring_Charge_Detail = 6000,
		Reimbursable_Recurring_Charge_Detail = 6001,
		NonReimbursable_Recurring_Charge_Detail = 6002,
		Recurring_Charge_Summary_by_Item = 6003,
		Reimbursable_Recurring_Charge_Summary_by_Item = 6004,
		NonReimbursable_Recurring_Charge_Summary_by_Item = 6005,
	}
}
