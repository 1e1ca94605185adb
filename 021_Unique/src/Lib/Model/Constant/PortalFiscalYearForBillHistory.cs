/*
 * Names the PortalFiscalYearForBilledHistory table, whose string says Billed where the class says
 * Bill, and lists its two columns, Fiscal_Year and SubscriberGUID.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalFiscalYearForBillHistory
{
	public const string TableName = "PortalFiscalYearForBilledHistory";
	public static readonly string[] Fields =
	{
		Field.Fiscal_Year,
		Field.SubscriberGUID,

	};

	public static class Field
	{
		public const string Fiscal_Year = "Fiscal_Year";
		public const string SubscriberGUID = "SubscriberGUID";

	}

}
