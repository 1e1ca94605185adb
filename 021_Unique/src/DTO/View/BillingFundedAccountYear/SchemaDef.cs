using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingFundedAccountYear
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "BillingFundedAccountYear";
		public const string FdGUID = "GUID";
		public const string FdFundedProgramGUID = "FundedProgramGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdFundsCenter = "Funds_Center";
		public const string FdFund = "Fund";
		public const string FdFunctionalArea = "Functional_Area";
		public const string FdFundStatusInformation = "Fund_Status_Information";
		public const string FdAdditionalFundInformation = "Additional_Fund_Information";
		public const string FdFiscalYearName = "Fiscal_Year_Name";
		public const string FdDistributionFA = "Distribution_FA";
		public const string FdAllotment = "Allotment";
		public const string FdAvailableAllotment = "Available_Allotment";
		public const string FdFundingUpdatedDate = "Funding_Updated_Date";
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
		public string FnFundedProgramGUID(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFundedProgramGUID;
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
		public string FnFundsCenter(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFundsCenter;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFund(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFund;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFunctionalArea(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFunctionalArea;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFundStatusInformation(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFundStatusInformation;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnAdditionalFundInformation(bool includeTableName = false)
		{
		    string column = SchemaDef.FdAdditionalFundInformation;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFiscalYearName(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFiscalYearName;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnDistributionFA(bool includeTableName = false)
		{
		    string column = SchemaDef.FdDistributionFA;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnAllotment(bool includeTableName = false)
		{
		    string column = SchemaDef.FdAllotment;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnAvailableAllotment(bool includeTableName = false)
		{
		    string column = SchemaDef.FdAvailableAllotment;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
		public string FnFundingUpdatedDate(bool includeTableName = false)
		{
		    string column = SchemaDef.FdFundingUpdatedDate;
		    if (includeTableName)
		    {
		        column = SchemaDef.TableOrViewName + "." + column;
		    }
		    return column;
		}
	}
}
