using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCertifiedBillsList
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "BillingCertifiedBillsList";
		public const string FdGUID = "GUID";
		public const string FdBillingCyclePlanGUID = "BillingCyclePlanGUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdSubscriber = "Subscriber";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		public const string FdFiscalYear = "Fiscal_Year";
		public const string FdFromDate = "From_Date";
		public const string FdToDate = "To_Date";
		public const string FdCertifiedDate = "Certified_Date";
		public const string FdCertifiedNote = "Certified_Note";
		public const string FdBillingAccountGuid = "BillingAccountGuid";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
	
	    public string FnGUID(bool includeTableName = false)
	    {
	        string column = SchemaDef.FdGUID;
	        if (includeTableName)
	        {
	            column = SchemaDef.TableOrViewName + "." + column;
	        }
	        return column;
	    }
		public string FnBillingCyclePlanGUID(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBillingCyclePlanGUID;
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
		public string FnSubscriberGUID(bool includeTableName = false)
		{
		    string column = SchemaDef.FdSubscriberGUID;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnSubscriber(bool includeTableName = false)
		{
		    string column = SchemaDef.FdSubscriber;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFirstName(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFirstName;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnLastName(bool includeTableName = false)
		{
		    string column = SchemaDef.FdLastName;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFiscalYear(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFiscalYear;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFromDate(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFromDate;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnToDate(bool includeTableName = false)
		{
		    string column = SchemaDef.FdToDate;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnCertifiedDate(bool includeTableName = false)
		{
		    string column = SchemaDef.FdCertifiedDate;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnCertifiedNote(bool includeTableName = false)
		{
		    string column = SchemaDef.FdCertifiedNote;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnBillingAccountGuid(bool includeTableName = false)
		{
		    string column = SchemaDef.FdBillingAccountGuid;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
	}
}
