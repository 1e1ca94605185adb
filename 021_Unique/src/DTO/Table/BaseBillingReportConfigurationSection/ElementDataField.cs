namespace Unique.DTO.Table.BaseBillingReportConfigurationSection
{
	/// <summary>
	/// Codes are grouped by thousands: 1000 account, 2000 bill dates, 3000 account balances, 4000
	/// account charges by type, 5000 report-separation totals, 10000 organization, and 11000 and
	/// 12000 item and directory. A new field takes the next free number in its group. The short
	/// type caps codes at 32767.
	/// </summary>
	public enum ElementDataField : short
	{
		None = 0,
		Account_Number = 1000,
		Bill_Cycle_Period_With_Fiscal_Year = 2000,
		Bill_Cycle_Period_No_Fiscal_Year = 2001,
		Bill_End_Date = 2002,
		Bill_End_Month_And_Year = 2003,
		Bill_End_Month_And_Year_Previous_Month = 2004,
		Bill_End_Month_And_Year_2_Months_Previous = 2005,
		Bill_End_Month_And_Year_Next_Month = 2006,
		Bill_End_Month_And_Year_Next_2_Months = 2007,
		Bill_Start_And_End_Date = 2008,
		Bill_Start_Date = 2009,
		Total_Charges_By_Account = 3000,
		Total_Payments_And_Adjustments_By_Account = 3001,
		Account_Previous_Balance = 3002,
		Account_Balance_Due = 3003,
		Total_Reimbursable_Charges_By_Account = 3004,
		MissionFunded_Previous_Balance = 3005,
		Total_One_Time_Charges_By_Account = 4000,
		Total_Recurring_Charges_By_Account = 4001,
		Total_Call_Charges_By_Account = 4002,
		Total_Reimbursable_One_Time_Charges_By_Account = 4003,
		Total_Reimbursable_Recurring_Charges_By_Account = 4004,
		Total_Reimbursable_Call_Charges_By_Account = 4005,
		Total_Charges_By_Report_Separation = 5000,
		Total_One_Time_Charges_By_Report_Separation = 5001,
		Total_Recurring_Charges_By_Report_Separation = 5002,
		Total_Call_Charges_By_Report_Separation = 5003,
		Organization_Name = 10000,
		Organization_Path = 10001,
		Configured_Item_Type = 11000,
		Configured_Item_Name_Or_Number = 12000,
		Directory_Job_Description = 12001,
		Directory_Office_Symbol = 12002,
		Directory_Personnel = 12003,
		Directory_Building_Name = 12004,
		Directory_Directory_Building_Name = 12005,
		Directory_Site_Name = 12006,
	}
}
