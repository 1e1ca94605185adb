/*
 * Builds the BilledHistoryRecurringByExtension view name and its six column names as strings, each
 * optionally prefixed with the view name and a dot for use in joined SQL.
 */
namespace Unique.DTO.View.BilledHistoryRecurringByExtension
{
	public class SchemaName
	{
		#region Name
		public string TableOrViewName()
		{
			return "BilledHistoryRecurringByExtension";
		}

		/// <summary>
		/// Other views in these files also have a GUID column, so the qualified form is the one to
		/// use when joining them.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{ 
			var name = @"GUID";
			if(includeTableName)
				name = @"BilledHistoryRecurringByExtension." + name;
			return name;
		}	
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{ 
			var name = @"BilledHistoryGUID";
			if(includeTableName)
				name = @"BilledHistoryRecurringByExtension." + name;
			return name;
		}	
		public string FnItemNumberorName(bool includeTableName = false)
		{ 
			var name = @"Item_Number_or_Name";
			if(includeTableName)
				name = @"BilledHistoryRecurringByExtension." + name;
			return name;
		}	
		public string FnOrganizationName(bool includeTableName = false)
		{ 
			var name = @"Organization_Name";
			if(includeTableName)
				name = @"BilledHistoryRecurringByExtension." + name;
			return name;
		}	
		public string FnRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Recurring_Charge";
			if(includeTableName)
				name = @"BilledHistoryRecurringByExtension." + name;
			return name;
		}	
		/// <summary>
		/// FnMissionFundedRecurringCharge(true) yields
		/// "BilledHistoryRecurringByExtension.Mission_Funded_Recurring_Charge"; with the default
		/// false only the column name comes back, which is enough when this view is the only source
		/// in the query.
		/// </summary>
		public string FnMissionFundedRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Mission_Funded_Recurring_Charge";
			if(includeTableName)
				name = @"BilledHistoryRecurringByExtension." + name;
			return name;
		}	
		#endregion
	}
}
