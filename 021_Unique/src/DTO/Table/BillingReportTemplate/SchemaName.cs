/*
 * Reports the BillingReportTemplate table name and the name of each of its columns, serving as the
 * SchemaName type argument that Query.GetHelper passes to InstanceTableQuery. Every column method
 * builds its result the same way: it starts from the database column name and, only when
 * includeTableName is true, prepends the table name and a dot. The output is plain text with no
 * quoting, ready to splice into SQL.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingReportTemplate
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingReportTemplate";
		}
		/// <summary>
		/// FnGUID() returns "GUID", and FnGUID(true) returns "BillingReportTemplate.GUID". The
		/// qualified form avoids ambiguity when a joined table has its own GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var ret = "GUID";
			if(includeTableName)
			{
				// The table name is repeated as a literal in each method rather than taken from
				// TableOrViewName, so a rename must touch every method.
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnReportName(bool includeTableName = false)
		{
			var ret = "Report_Name";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnHeadingText(bool includeTableName = false)
		{
			var ret = "Heading_Text";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnReportSelection(bool includeTableName = false)
		{
			var ret = "Report_Selection";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnFiscalYear(bool includeTableName = false)
		{
			var ret = "Fiscal_Year";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		/// <summary>
		/// Returns Start_Billing_End_Date, which differs from the property name
		/// StartBillingEndDate. SQL must use this form, for example
		/// "BillingReportTemplate.Start_Billing_End_Date" with the flag set.
		/// </summary>
		public string FnStartBillingEndDate(bool includeTableName = false)
		{
			var ret = "Start_Billing_End_Date";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnEndBillingEndDate(bool includeTableName = false)
		{
			var ret = "End_Billing_End_Date";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnReportDetail(bool includeTableName = false)
		{
			var ret = "Report_Detail";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnExcludeZeroCost(bool includeTableName = false)
		{
			var ret = "Exclude_Zero_Cost";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnExcludeOfficial(bool includeTableName = false)
		{
			var ret = "Exclude_Official";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnExcludeUnofficial(bool includeTableName = false)
		{
			var ret = "Exclude_Unofficial";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnShowSeparateCallTypes(bool includeTableName = false)
		{
			var ret = "Show_Separate_Call_Types";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnShowSeparateVendorCharges(bool includeTableName = false)
		{
			var ret = "Show_Separate_Vendor_Charges";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			var ret = "BillingAccountGUID";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		/// <summary>
		/// The column keeps the mixed-case spelling TCOGuid, unlike the other key columns ending in
		/// GUID, so callers should take it from here rather than retype it.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			var ret = "TCOGuid";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var ret = "OrganizationGUID";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnOrganizationLimitScope(bool includeTableName = false)
		{
			var ret = "Organization_Limit_Scope";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnAccountCategoryGUID(bool includeTableName = false)
		{
			var ret = "AccountCategoryGUID";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		/// <summary>
		/// Returns Mission_Funded for the byte column of that name; with includeTableName true, the
		/// result is "BillingReportTemplate.Mission_Funded".
		/// </summary>
		public string FnMissionFunded(bool includeTableName = false)
		{
			var ret = "Mission_Funded";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			var ret = "BilledHistoryGUID";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
		/// <summary>
		/// Last column method in the class. Adding a column means adding a method of this shape,
		/// plus matching attributes and a property on DTOBasic.
		/// </summary>
		public string FnPortalGenerationOption(bool includeTableName = false)
		{
			var ret = "Portal_Generation_Option";
			if(includeTableName)
			{
				ret = "BillingReportTemplate."+ret;
			}
			return ret;
		}
	}
}
