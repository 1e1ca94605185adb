using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCycleHistoryDetailList
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "BillingCycleHistoryDetailList";
		public const string FdBillingCycleHistoryGUID = "BillingCycleHistoryGUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdAccountType = "Account_Type";
		public const string FdBillFromDate = "Bill_From_Date";
		public const string FdBillToDate = "Bill_To_Date";
		public const string FdTotalPayment = "Total_Payment";
		public const string FdTotalOneTimeCharge = "Total_OneTime_Charge";
		public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
		public const string FdTotalCallCharge = "Total_Call_Charge";
		public const string FdTotalAdjustmentCharge = "Total_Adjustment_Charge";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
	
		public string FnBillingCycleHistoryGUID(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBillingCycleHistoryGUID;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBilledHistoryGUID;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBillingAccountGUID;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
		    string column = SchemaDef.FdAccountNumber;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnAccountType(bool includeTableName = false)
		{
		    string column = SchemaDef.FdAccountType;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnBillFromDate(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBillFromDate;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnBillToDate(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBillToDate;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalPayment(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalPayment;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalOneTimeCharge(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalOneTimeCharge;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalRecurringCharge(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalRecurringCharge;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalCallCharge(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalCallCharge;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalAdjustmentCharge(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalAdjustmentCharge;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
	}
}
