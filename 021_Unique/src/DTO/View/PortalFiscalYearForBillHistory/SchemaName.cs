/*
 * Returns the fiscal-year view's two column names, bare or prefixed with
 * PortalFiscalYearForBilledHistory and a dot. The class holds no state.
 */
namespace Unique.DTO.View.PortalFiscalYearForBillHistory
{
	#region ========== SchemaName ==========
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortalFiscalYearForBilledHistory";
		}
		
		/// <summary>
		/// With includeTableName set, this gives "PortalFiscalYearForBilledHistory.Fiscal_Year" for
		/// queries that join other sources.
		/// </summary>
		public string FnFiscalYear(bool includeTableName = false)
		{
			string columnName = "Fiscal_Year";
			if (includeTableName)
			{
				columnName = "PortalFiscalYearForBilledHistory." + columnName;
			}
			
			return columnName;
		}
		
		/// <summary>
		/// FnSubscriberGUID(true) gives "PortalFiscalYearForBilledHistory.SubscriberGUID".
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string columnName = "SubscriberGUID";
			if (includeTableName)
			{
				columnName = "PortalFiscalYearForBilledHistory." + columnName;
			}
			
			return columnName;
		}
	}
	#endregion
}
