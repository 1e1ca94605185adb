namespace Unique.DTO.View.PortalConsolidatedBillDate
{
	/// <summary>
	/// Contain schema definition of Table or View that related with this DTO
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The constants below are compiled into calling assemblies, so renaming a column value
		/// requires rebuilding every consumer. Each value must equal the Column attribute on the
		/// DTOBasic property it names.
		/// </summary>
		public SchemaDef()
		{
		}
	
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "PortalConsolidatedBillDate";
		
		/// <summary>
		/// Field name SubscriberGUID with no table name qualifier
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";
		
		/// <summary>
		/// Field name TCOGuid with no table name qualifier
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		
		/// <summary>
		/// Field name BilledHistoryGUID with no table name qualifier
		/// </summary>
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		
		/// <summary>
		/// Field name BillingAccountGUID with no table name qualifier
		/// </summary>
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		
		/// <summary>
		/// Field name Bill_From_Date with no table name qualifier
		/// </summary>
		public const string FdBillFromDate = "Bill_From_Date";
		
		/// <summary>
		/// Field name Bill_To_Date with no table name qualifier
		/// </summary>
		public const string FdBillToDate = "Bill_To_Date";
		
		/// <summary>
		/// Field name BillingPeriod with no table name qualifier
		/// </summary>
		public const string FdBillingPeriod = "BillingPeriod";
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
			// Literal copy of SchemaDef.TableOrViewName, which must stay equal to it.
			return "PortalConsolidatedBillDate";
		}
	
		/// <summary>
		/// Field name SubscriberGUID
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			// The default false returns the bare column name. True gives
			// "PortalConsolidatedBillDate.SubscriberGUID", unquoted.
			var fieldName = SchemaDef.FdSubscriberGUID;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name TCOGuid
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTCOGuid;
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
			// BilledHistoryGUID also appears in PortalCurrentCharges and PortalCurrentChargesTotal
			// under the same name. A qualified name tells them apart in a join.
			var fieldName = SchemaDef.FdBilledHistoryGUID;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name BillingAccountGUID
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillingAccountGUID;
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
		/// Field name BillingPeriod
		/// </summary>
		public string FnBillingPeriod(bool includeTableName = false)
		{
			// BillingPeriod is a text column, so ordering by it sorts as strings, not by date.
			// Bill_From_Date or Bill_To_Date sort chronologically.
			var fieldName = SchemaDef.FdBillingPeriod;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}
}
