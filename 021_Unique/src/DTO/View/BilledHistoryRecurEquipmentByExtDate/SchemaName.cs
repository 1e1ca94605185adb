/*
 * Gives the recurring-equipment view name and each column name as strings for SQL text, qualified
 * with the view name on request. Every Fn method follows one pattern: set the bare name, and if
 * includeTableName is true prefix the view name and a dot. No state is kept, so results do not
 * depend on the instance.
 */
namespace Unique.DTO.View.BilledHistoryRecurEquipmentByExtDate
{
	public class SchemaName
	{
		#region Name
		public string TableOrViewName()
		{
			return "BilledHistoryRecurEquipmentByExtDate";
		}

		/// <summary>
		/// FnGUID() returns "GUID"; FnGUID(true) returns
		/// "BilledHistoryRecurEquipmentByExtDate.GUID", for use when a join leaves the bare name
		/// ambiguous.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{ 
			var name = @"GUID";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnExtension(bool includeTableName = false)
		{ 
			var name = @"Extension";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBillFromDate(bool includeTableName = false)
		{ 
			var name = @"Bill_From_Date";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBillToDate(bool includeTableName = false)
		{ 
			var name = @"Bill_To_Date";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnEquipmentName(bool includeTableName = false)
		{ 
			var name = @"Equipment_Name";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnQuantity(bool includeTableName = false)
		{ 
			var name = @"Quantity";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{ 
			var name = @"BilledHistoryGUID";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		/// <summary>
		/// The returned spelling Recurring_Charge is the column name used in the Column attributes
		/// of DTOBasic, not the property name RecurringCharge.
		/// </summary>
		public string FnRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Recurring_Charge";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBillingAccountGUID(bool includeTableName = false)
		{ 
			var name = @"BillingAccountGUID";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		/// <summary>
		/// OrganizationGUID is nullable on DTOBasic, but this method returns only the column name
		/// and does not depend on whether any row holds a value.
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
		{ 
			var name = @"OrganizationGUID";
			if(includeTableName)
				name = @"BilledHistoryRecurEquipmentByExtDate." + name;
			return name;
		}	
		#endregion
	}
}
