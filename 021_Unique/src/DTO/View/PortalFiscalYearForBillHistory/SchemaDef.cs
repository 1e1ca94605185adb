/*
 * Const names for the fiscal-year view and its two columns, matching DTOBasic.
 */
namespace Unique.DTO.View.PortalFiscalYearForBillHistory
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortalFiscalYearForBilledHistory";
		public const string FdFiscalYear = "Fiscal_Year";
		public const string FdSubscriberGUID = "SubscriberGUID";
	}
}
