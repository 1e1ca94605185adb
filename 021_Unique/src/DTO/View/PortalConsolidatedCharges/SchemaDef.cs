namespace Unique.DTO.View.PortalConsolidatedCharges
{
	/// <summary>
	/// Contain schema definition of Table or View that related with this DTO
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The constants below are compiled into calling assemblies, so a changed column name takes
		/// effect only after each consumer is rebuilt. Each value must match the Column attribute
		/// on the matching DTOBasic property.
		/// </summary>
		public SchemaDef()
		{
		}
	
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "PortalConsolidatedCharges";
		
		/// <summary>
		/// Field name GUID with no table name qualifier
		/// </summary>
		public const string FdGUID = "GUID";
		
		/// <summary>
		/// Field name SubscriberGUID with no table name qualifier
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";
		
		/// <summary>
		/// Field name TCOGuid with no table name qualifier
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		
		/// <summary>
		/// Field name Account_Number with no table name qualifier
		/// </summary>
		public const string FdAccountNumber = "Account_Number";
		
		/// <summary>
		/// Field name Is_Certified with no table name qualifier
		/// </summary>
		public const string FdIsCertified = "Is_Certified";
		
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
		/// Field name Due_Date with no table name qualifier
		/// </summary>
		public const string FdDueDate = "Due_Date";
		
		/// <summary>
		/// Field name Total_Charges with no table name qualifier
		/// </summary>
		public const string FdTotalCharges = "Total_Charges";
		
		/// <summary>
		/// Field name Statement_Balance with no table name qualifier
		/// </summary>
		public const string FdStatementBalance = "Statement_Balance";
		
		/// <summary>
		/// Field name Total_Payment with no table name qualifier
		/// </summary>
		public const string FdTotalPayment = "Total_Payment";
		
		/// <summary>
		/// Field name Previous_Balance with no table name qualifier
		/// </summary>
		public const string FdPreviousBalance = "Previous_Balance";
		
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
		
		/// <summary>
		/// Field name Total_Adjustment_Charge with no table name qualifier
		/// </summary>
		public const string FdTotalAdjustmentCharge = "Total_Adjustment_Charge";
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
			// Literal copy of SchemaDef.TableOrViewName. Renaming the view requires changing both,
			// or the qualified names from the Fn methods will point at the old name.
			return "PortalConsolidatedCharges";
		}
	
		/// <summary>
		/// Field name GUID
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// With includeTableName true, the result is "PortalConsolidatedCharges.GUID". The name
			// is not quoted, so any quoting a database needs must be added by the caller.
			var fieldName = SchemaDef.FdGUID;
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
		/// Field name TCOGuid
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			// The value is spelled "TCOGuid", unlike the other identifiers ending in GUID. It must
			// match the view's column exactly as written.
			var fieldName = SchemaDef.FdTCOGuid;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Account_Number
		/// </summary>
		public string FnAccountNumber(bool includeTableName = false)
		{
			// Account_Number maps to a string property, so any leading zeros in the column are
			// kept.
			var fieldName = SchemaDef.FdAccountNumber;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Is_Certified
		/// </summary>
		public string FnIsCertified(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdIsCertified;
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
			// Bill_From_Date and Bill_To_Date map to non-nullable DateTime properties, so a row
			// without a date cannot be told apart from DateTime.MinValue.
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
		/// Field name Due_Date
		/// </summary>
		public string FnDueDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDueDate;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Charges
		/// </summary>
		public string FnTotalCharges(bool includeTableName = false)
		{
			// Total_Charges maps to a nullable decimal. Filters on this name must allow for NULL
			// rows, which a comparison like Total_Charges > 0 leaves out.
			var fieldName = SchemaDef.FdTotalCharges;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Statement_Balance
		/// </summary>
		public string FnStatementBalance(bool includeTableName = false)
		{
			// Statement_Balance, Total_Payment and Previous_Balance are separate view columns.
			// Nothing here computes one from the others, so any relation between them comes from
			// the view.
			var fieldName = SchemaDef.FdStatementBalance;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Total_Payment
		/// </summary>
		public string FnTotalPayment(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalPayment;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	
		/// <summary>
		/// Field name Previous_Balance
		/// </summary>
		public string FnPreviousBalance(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPreviousBalance;
			if(includeTableName)
			{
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
	
		/// <summary>
		/// Field name Total_Adjustment_Charge
		/// </summary>
		public string FnTotalAdjustmentCharge(bool includeTableName = false)
		{
			// Total_Adjustment_Charge has no counterpart in PortalCurrentCharges, which carries
			// only the one-time, recurring and call totals.
			var fieldName = SchemaDef.FdTotalAdjustmentCharge;
			if(includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}
}
