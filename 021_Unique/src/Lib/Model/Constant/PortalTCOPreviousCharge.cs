/*
 * Names the PortalTCOPreviousCharge table and its three columns, SubscriberGUID, Bill_From_Date
 * and TotalCharges, which Fields lists in that order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalTCOPreviousCharge
{
	public const string TableName = "PortalTCOPreviousCharge";
	public static readonly string[] Fields =
	{
		Field.SubscriberGUID,
		Field.Bill_From_Date,
		Field.TotalCharges,

	};

	public static class Field
	{
		public const string SubscriberGUID = "SubscriberGUID";
		public const string Bill_From_Date = "Bill_From_Date";
		public const string TotalCharges = "TotalCharges";

	}

}
