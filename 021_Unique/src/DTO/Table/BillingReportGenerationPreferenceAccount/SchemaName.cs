/*
 * Returns the BillingReportGenerationPreferenceAccount table and column names through stateless
 * instance methods, one per DTOBasic property, each with an option to prefix the table name and a
 * dot. The strings are literal copies of the SchemaDef values, so a renamed column must be changed
 * in both files.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingReportGenerationPreferenceAccount
{
	/// <summary>
	/// Contains the fields of the data transfer object as functions.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// The table name literal matches SchemaDef.TableOrViewName and feeds every qualified
		/// result, so changing one without the other breaks the qualified names.
		/// </summary>
		public string TableOrViewName()
		{
			return "BillingReportGenerationPreferenceAccount";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			// For example, FnGUID() returns "GUID" and FnGUID(true) returns
			// "BillingReportGenerationPreferenceAccount.GUID"; nothing is quoted or bracketed.
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnMailedReportPDFToFile(bool includeTableName = false)
		{
			// Case matters to callers that compare names: "Mailed_Report_PDF_To_File" keeps "PDF"
			// in capitals, exactly as SchemaDef does.
			string columnName = "Mailed_Report_PDF_To_File";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnMailedReportPDFToPrinter(bool includeTableName = false)
		{
			string columnName = "Mailed_Report_PDF_To_Printer";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnAccountSummaryXLS(bool includeTableName = false)
		{
			string columnName = "Account_Summary_XLS";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnCallDetailXLS(bool includeTableName = false)
		{
			string columnName = "Call_Detail_XLS";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnCallDetailTabDelimited(bool includeTableName = false)
		{
			string columnName = "Call_Detail_Tab_Delimited";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnOneTimeChargesTabDelimited(bool includeTableName = false)
		{
			string columnName = "One_Time_Charges_Tab_Delimited";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnRecurringChargesTabDelimited(bool includeTableName = false)
		{
			string columnName = "Recurring_Charges_Tab_Delimited";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnReportToXml(bool includeTableName = false)
		{
			// Mixed case again: FnReportToXml(true) gives
			// "BillingReportGenerationPreferenceAccount.Report_To_Xml".
			string columnName = "Report_To_Xml";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnCombinedDetailXLS(bool includeTableName = false)
		{
			string columnName = "Combined_Detail_XLS";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
		public string FnAccountGUID(bool includeTableName = false)
		{
			// Names the column that holds DTOBasic.AccountGUID, the only column besides GUID that
			// is not a flag.
			string columnName = "AccountGUID";
			if (includeTableName)
			{
				columnName = TableOrViewName() + "." + columnName;
			}
			return columnName;
		}
	}
}
