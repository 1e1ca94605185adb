/*
 * Holds the DynamicEnhancedBilledVendorCallRejected view name and its seven column names as
 * constants in SchemaDef. SchemaName wraps each constant in an instance method that returns either
 * the bare name or the name qualified by the view name, so callers building query text need not
 * concatenate strings themselves. These strings must match the literals in the column attributes
 * of DTOBasic in the same namespace, since nothing links them at compile time.
 */
namespace Unique.DTO.View.DynamicEnhancedBilledVendorCallRejected
{
	using System;

    public class SchemaDef
    {

        #region Table Detail

		public const String TableOrViewName = "DynamicEnhancedBilledVendorCallRejected";

		#endregion // Table Detail

        #region Column Name

		public const String FdBillingAccountGUID = "BillingAccountGUID";
		public const String FdItemNumberorName = "Item_Number_or_Name";
		public const String FdFiscalYearName = "Fiscal_Year_Name";
		public const String FdBillingStartDate = "Billing_Start_Date";
		public const String FdBillingEndDate = "Billing_End_Date";
		public const String FdTotalCalls = "Total_Calls";
		public const String FdTotalCost = "Total_Cost";
        #endregion // Column Name
    }

    public class SchemaName
    {

        #region Table Detail

		public String TableOrViewName() {	return  SchemaDef.TableOrViewName;}

		#endregion // Table Detail

        #region Column Name

		/// <summary>
		/// With includeTableName true this returns
		/// "DynamicEnhancedBilledVendorCallRejected.BillingAccountGUID". With the default false it
		/// returns "BillingAccountGUID". Each Fn method below follows the same pattern with its own
		/// constant.
		/// </summary>
		public String FnBillingAccountGUID(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdBillingAccountGUID;
			// The prefix adds no quoting or brackets: the view name and the column are joined by
			// one dot exactly as they stand.
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnItemNumberorName(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdItemNumberorName;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnFiscalYearName(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdFiscalYearName;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnBillingStartDate(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdBillingStartDate;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnBillingEndDate(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdBillingEndDate;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnTotalCalls(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdTotalCalls;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnTotalCost(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdTotalCost;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
        #endregion // Column Name
    }
}
