/*
 * Names the PortalTCOTotalChargeDetail table and its eight columns, a GUID, an account number,
 * one-time, recurring and call charge totals, a subscriber GUID and a bill-date range, listed in
 * Fields in declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalTCOTotalChargeDetail
{
	public const string TableName = "PortalTCOTotalChargeDetail";
	/// <summary>
	/// Fields holds eight entries; the trailing comma adds none.
	/// </summary>
	public static readonly string[] Fields =
	{
		Field.GUID,
		Field.Account_Number,
		Field.Total_OneTime_Charge,
		Field.Total_Recurring_Charge,
        Field.Total_Call_Charge,
        Field.SubscriberGUID,
        Field.Bill_From_Date,
        Field.Bill_To_Date,
	};

	public static class Field
	{
		public const string GUID = "GUID";
		public const string Account_Number = "Account_Number";
		public const string Total_OneTime_Charge = "Total_OneTime_Charge";
		public const string Total_Recurring_Charge = "Total_Recurring_Charge";
        public const string Total_Call_Charge = "Total_Call_Charge";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Bill_From_Date = "Bill_From_Date";
        public const string Bill_To_Date = "Bill_To_Date";
	}

}
