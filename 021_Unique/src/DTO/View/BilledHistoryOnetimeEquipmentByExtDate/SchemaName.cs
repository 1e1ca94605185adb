/*
 * Returns the view name and its column names as strings for building SQL, each optionally
 * qualified with the view name. The class holds no state, so any instance gives the same results;
 * each Fn method starts from the bare column name and prefixes it only when asked. The strings
 * match the constants in the SchemaDef class of the same namespace.
 */
namespace Unique.DTO.View.BilledHistoryOnetimeEquipmentByExtDate
{
	public class SchemaName
	{
		#region Name
		public string TableOrViewName()
		{
			return "BilledHistoryOnetimeEquipmentByExtDate";
		}

		/// <summary>
		/// With includeTableName true the result is "BilledHistoryOnetimeEquipmentByExtDate.GUID",
		/// which keeps the column unambiguous when a query joins another source that also has a
		/// GUID column; the default false gives "GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{ 
			var name = @"GUID";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnExtension(bool includeTableName = false)
		{ 
			var name = @"Extension";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBillFromDate(bool includeTableName = false)
		{ 
			var name = @"Bill_From_Date";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBillToDate(bool includeTableName = false)
		{ 
			var name = @"Bill_To_Date";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnEquipmentName(bool includeTableName = false)
		{ 
			var name = @"Equipment_Name";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnQuantity(bool includeTableName = false)
		{ 
			var name = @"Quantity";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{ 
			var name = @"BilledHistoryGUID";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		/// <summary>
		/// Returns the database spelling One_Time_Charge, not the property name OneTimeCharge, so
		/// callers can put the result straight into SQL.
		/// </summary>
		public string FnOneTimeCharge(bool includeTableName = false)
		{ 
			var name = @"One_Time_Charge";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnBillingAccountGUID(bool includeTableName = false)
		{ 
			var name = @"BillingAccountGUID";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		public string FnOrganizationGUID(bool includeTableName = false)
		{ 
			var name = @"OrganizationGUID";
			if(includeTableName)
				name = @"BilledHistoryOnetimeEquipmentByExtDate." + name;
			return name;
		}	
		#endregion
	}
}
