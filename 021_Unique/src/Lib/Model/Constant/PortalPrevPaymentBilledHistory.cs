/*
 * Names the PortalPrevPaymentsBilledHistory table, whose string says Payments where the class says
 * Payment, and its five columns: billing account and subscriber GUIDs with a received date, an
 * amount and Bill_From_Date, listed in Fields in that order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalPrevPaymentBilledHistory
{
	public const string TableName = "PortalPrevPaymentsBilledHistory";
	public static readonly string[] Fields =
	{
		Field.BillingAccountGUID,
		Field.Received_Date,
		Field.Amount_Received,
		Field.Bill_From_Date,
		Field.SubscriberGUID,

	};

	public static class Field
	{
		public const string BillingAccountGUID = "BillingAccountGUID";
		public const string Received_Date = "Received_Date";
		public const string Amount_Received = "Amount_Received";
		public const string Bill_From_Date = "Bill_From_Date";
		public const string SubscriberGUID = "SubscriberGUID";

	}

}
