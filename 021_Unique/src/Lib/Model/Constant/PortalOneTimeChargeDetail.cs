/*
 * Names the PortalOneTimeChargeDetail table and its seven columns, item data followed by
 * BilledHistoryGUID, and lists them in Fields in declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalOneTimeChargeDetail
{
	public const string TableName = "PortalOneTimeChargeDetail";
	/// <summary>
	/// The column set is identical to PortalRecurringChargeDetail's, so only TableName tells the
	/// two apart.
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
