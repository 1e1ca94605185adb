/*
 * Names the PortalTCOOneTimeChargeDetail table and its ten columns, listed in Fields in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalTCOOneTimeChargeDetail
{
	public const string TableName = "PortalTCOOneTimeChargeDetail";
	/// <summary>
	/// The first six columns match PortalOneTimeChargeDetail, but in place of BilledHistoryGUID
	/// this table carries BillingAccountGUID, SubscriberGUID and a Bill_From_Date to Bill_To_Date
	/// range.
	/// </summary>
	public static readonly string[] Fields =
	{
		Field.Item,
		Field.Description,
		Field.NumberCircuit,
		Field.Building,
		Field.ItemCost,
		Field.OrderNumber,
		Field.BillingAccountGUID,
        Field.SubscriberGUID,
        Field.Bill_From_Date,
        Field.Bill_To_Date,

	};

	public static class Field
	{
		public const string Item = "Item";
		public const string Description = "Description";
		public const string NumberCircuit = "NumberCircuit";
		public const string Building = "Building";
		public const string ItemCost = "ItemCost";
		public const string OrderNumber = "OrderNumber";
		public const string BillingAccountGUID = "BillingAccountGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Bill_From_Date = "Bill_From_Date";
        public const string Bill_To_Date = "Bill_To_Date";
	}

}
