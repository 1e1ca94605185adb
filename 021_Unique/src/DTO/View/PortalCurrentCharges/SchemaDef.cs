namespace Unique.DTO.View.PortalCurrentCharges
{
	/// <summary>
	/// Contain schema definition of Table or View that related with this DTO
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The constants below are compiled into calling assemblies, so renaming a column value
		/// means rebuilding every consumer.
		/// </summary>
		public SchemaDef()
		{
		}
	
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "PortalCurrentCharges";
		
		/// <summary>
		/// Field name BilledHistoryGUID with no table name qualifier
		/// </summary>
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		
		/// <summary>
		/// Field name Total_OneTime_Charge with no table name qualifier
		/// </summary>
		public const string FdTotalOneTimeCharge = "Total_OneTime_Charge";
		
		/// <summary>
		/// Field name Total_Recurring_Charge with no table name qualifier
		/// </summary>
		public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
		
		/// <summary>
		/// Field name Total_Call_Charge with no table name qualifier
		/// </summary>
		public const string FdTotalCallCharge = "Total_Call_Charge";
	}
	
	/// <summary>
	/// Contain strongly typed field names of Table or View that related with this DTO
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public string TableOrViewName()
		{
			// Duplicates SchemaDef.TableOrViewName as a literal, and the two must stay equal.
			return "PortalCurrentCharges";
		}
	
		/// <summary>
		/// Field name BilledHistoryGUID
		/// </summary>
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			// The default false returns the bare column name. True prefixes the view name, which
			// helps when joined tables share column names.
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if(includeTableName)
			{
				// Example: FnBilledHistoryGUID(true) returns
				// "PortalCurrentCharges.BilledHistoryGUID", with no brackets or quotes.
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_OneTime_Charge
		/// </summary>
		public string FnTotalOneTimeCharge(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalOneTimeCharge;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Recurring_Charge
		/// </summary>
		public string FnTotalRecurringCharge(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalRecurringCharge;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Call_Charge
		/// </summary>
		public string FnTotalCallCharge(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalCallCharge;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}
}
