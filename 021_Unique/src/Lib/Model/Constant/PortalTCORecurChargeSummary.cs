/*
 * Names the table PortalTCORecurringChargeSummary, spelled out in full although the class name
 * shortens it, and lists its eight columns in Fields in declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalTCORecurChargeSummary
{
	public const string TableName = "PortalTCORecurringChargeSummary";
	/// <summary>
	/// Column set and order match PortalTCOOneTimeChargeSummary exactly; only TableName differs.
	/// </summary>
	public static readonly string[] Fields =
	{
		Field.BilledHistoryGUID,
		Field.Item,
		Field.ItemCost,
		Field.TotalQuantity,
        Field.BillingAccountGUID,
        Field.SubscriberGUID,
        Field.Bill_From_Date,
        Field.Bill_To_Date,

	};

	public static class Field
	{
		public const string BilledHistoryGUID = "BilledHistoryGUID";
		public const string Item = "Item";
		public const string ItemCost = "ItemCost";
		public const string TotalQuantity = "TotalQuantity";
        public const string BillingAccountGUID = "BillingAccountGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Bill_From_Date = "Bill_From_Date";
        public const string Bill_To_Date = "Bill_To_Date";
	}

}
