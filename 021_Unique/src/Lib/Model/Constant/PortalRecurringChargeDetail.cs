/*
 * Names the PortalRecurringChargeDetail table and its seven columns, and lists them in Fields in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalRecurringChargeDetail
{
	public const string TableName = "PortalRecurringChargeDetail";
	/// <summary>
	/// Same seven columns, in the same order, as PortalOneTimeChargeDetail, including the closing
	/// BilledHistoryGUID.
	/// </summary>
	public static readonly string[] Fields =
	{
		Field.Item,
		Field.Description,
		Field.NumberCircuit,
		Field.Building,
		Field.ItemCost,
		Field.OrderNumber,
        Field.BilledHistoryGUID

	};

	public static class Field
	{
		public const string Item = "Item";
		public const string Description = "Description";
		public const string NumberCircuit = "NumberCircuit";
		public const string Building = "Building";
		public const string ItemCost = "ItemCost";
		public const string OrderNumber = "OrderNumber";
        public const string BilledHistoryGUID = "BilledHistoryGUID";
	}

}
