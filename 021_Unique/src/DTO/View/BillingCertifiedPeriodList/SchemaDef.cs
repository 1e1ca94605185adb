using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCertifiedPeriodList
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "BillingCertifiedPeriodList";
		public const string FdGUID = "GUID";
		public const string FdFiscalYear = "Fiscal_Year";
		public const string FdFromMonth = "From_Month";
		public const string FdFromDay = "From_Day";
		public const string FdToMonth = "To_Month";
		public const string FdToDay = "To_Day";
		public const string FdTotalCertifiedBills = "Total_Certified_Bills";
		public const string FdTotalUncertifiedBills = "Total_Uncertified_Bills";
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
		public string FnFiscalYear(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFiscalYear;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFromMonth(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFromMonth;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFromDay(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFromDay;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnToMonth(bool includeTableName = false)
		{
		    string column = SchemaDef.FdToMonth;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnToDay(bool includeTableName = false)
		{
		    string column = SchemaDef.FdToDay;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalCertifiedBills(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalCertifiedBills;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTotalUncertifiedBills(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTotalUncertifiedBills;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
	}
}
