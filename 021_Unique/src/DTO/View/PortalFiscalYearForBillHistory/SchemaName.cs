namespace Unique.DTO.View.PortalFiscalYearForBillHistory
{
	#region ========== SchemaName ==========
	/// <summary>
	/// Returns the same names as SchemaDef, but from instance methods.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortalFiscalYearForBillHistory";
		}
		
		/// <summary>
		/// With includeTableName set, this gives "PortalFiscalYearForBillHistory.Fiscal_Year" for
		/// queries that join other sources.
		/// </summary>
		public string FnFiscalYear(bool includeTableName = false)
		{
			string columnName = "Fiscal_Year";
			if (includeTableName)
			{
				columnName = "PortalFiscalYearForBillHistory." + columnName;
			}
			
			return columnName;
		}
		
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string columnName = "SubscriberGUID";
			if (includeTableName)
			{
				columnName = "PortalFiscalYearForBillHistory." + columnName;
			}
			
			return columnName;
		}
	}
	#endregion
}
