namespace Unique.DTO.View.PortalCallTypesForManager
{
	/// <summary>
	/// Contain schema definition of Table or View that related with this DTO
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The constants below are compiled into calling assemblies, so a renamed column needs
		/// every consumer rebuilt. Each value must match the Column attribute on the DTOBasic
		/// property it names.
		/// </summary>
		public SchemaDef()
		{
		}
	
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "PortalCallTypesForManager";
		
		/// <summary>
		/// Field name BillingAccountGUID with no table name qualifier
		/// </summary>
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		
		/// <summary>
		/// Field name SubscriberGUID with no table name qualifier
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";
		
		/// <summary>
		/// Field name Bill_From_Date with no table name qualifier
		/// </summary>
		public const string FdBillFromDate = "Bill_From_Date";
		
		/// <summary>
		/// Field name Bill_To_Date with no table name qualifier
		/// </summary>
		public const string FdBillToDate = "Bill_To_Date";
		
		/// <summary>
		/// Field name BilledHistoryGUID with no table name qualifier
		/// </summary>
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		
		/// <summary>
		/// Field name Call_Type with no table name qualifier
		/// </summary>
		public const string FdCallType = "Call_Type";
		
		/// <summary>
		/// Field name Total_Duration with no table name qualifier
		/// </summary>
		public const string FdTotalDuration = "Total_Duration";
		
		/// <summary>
		/// Field name Total_Cost with no table name qualifier
		/// </summary>
		public const string FdTotalCost = "Total_Cost";
		
		/// <summary>
		/// Field name Total_Calls with no table name qualifier
		/// </summary>
		public const string FdTotalCalls = "Total_Calls";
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
			// Literal copy of SchemaDef.TableOrViewName. A view rename must change both.
			return "PortalCallTypesForManager";
		}
	
		/// <summary>
		/// Field name BillingAccountGUID
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			// The default false returns the bare name. True gives
			// "PortalCallTypesForManager.BillingAccountGUID", unquoted.
			var fieldName = SchemaDef.FdBillingAccountGUID;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name SubscriberGUID
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSubscriberGUID;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Bill_From_Date
		/// </summary>
		public string FnBillFromDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillFromDate;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Bill_To_Date
		/// </summary>
		public string FnBillToDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillToDate;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name BilledHistoryGUID
		/// </summary>
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			// In this view BilledHistoryGUID maps to a nullable Guid, so filters on it must allow
			// for NULL rows.
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Call_Type
		/// </summary>
		public string FnCallType(bool includeTableName = false)
		{
			// Call_Type is the same column name used in PortalDynamicCallDetail. In a join between
			// the two views, pass true to keep the reference unambiguous.
			var fieldName = SchemaDef.FdCallType;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Duration
		/// </summary>
		public string FnTotalDuration(bool includeTableName = false)
		{
			// Total_Duration maps to double?, Total_Cost to decimal? and Total_Calls to int?. Any
			// of the three may be NULL.
			var fieldName = SchemaDef.FdTotalDuration;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Cost
		/// </summary>
		public string FnTotalCost(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalCost;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Calls
		/// </summary>
		public string FnTotalCalls(bool includeTableName = false)
		{
			// Total_Calls maps to int?, so a value beyond int range would not fit the DTO
			// property.
			var fieldName = SchemaDef.FdTotalCalls;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}
}
