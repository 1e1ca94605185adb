using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCycleHistoryFailedAccountList
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "BillingCycleHistoryFailedAccountList";
		public const string FdBillingCycleHistoryGUID = "BillingCycleHistoryGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdStatus = "Status";
		public const string FdErrorMessage = "Error_Message";
		public const string FdTechnicalDetails = "Technical_Details";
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
		public string FnStatus(bool includeTableName = false)
		{
		    string column = SchemaDef.FdStatus;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnErrorMessage(bool includeTableName = false)
		{
		    string column = SchemaDef.FdErrorMessage;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnTechnicalDetails(bool includeTableName = false)
		{
		    string column = SchemaDef.FdTechnicalDetails;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
	}
}
