/*
 * Names the BillingReportGenerationPreferenceAccount table and its eleven columns as constants
 * read by the DTOBasic attributes. Flag columns split words with underscores and keep acronyms in
 * capitals, such as FdAccountSummaryXLS holding "Account_Summary_XLS", while FdReportToXml holds
 * "Report_To_Xml" in mixed case.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingReportGenerationPreferenceAccount
{
	/// <summary>
	/// The schema definition of the basic data transfer object.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingReportGenerationPreferenceAccount";
		public const string FdGUID = "GUID";
		public const string FdMailedReportPDFToFile = "Mailed_Report_PDF_To_File";
		public const string FdMailedReportPDFToPrinter = "Mailed_Report_PDF_To_Printer";
		public const string FdAccountSummaryXLS = "Account_Summary_XLS";
		public const string FdCallDetailXLS = "Call_Detail_XLS";
		public const string FdCallDetailTabDelimited = "Call_Detail_Tab_Delimited";
		public const string FdOneTimeChargesTabDelimited = "One_Time_Charges_Tab_Delimited";
		public const string FdRecurringChargesTabDelimited = "Recurring_Charges_Tab_Delimited";
		public const string FdReportToXml = "Report_To_Xml";
		public const string FdCombinedDetailXLS = "Combined_Detail_XLS";
		/// <summary>
		/// The owning account column keeps a joined name, "AccountGUID", unlike the flag columns.
		/// </summary>
		public const string FdAccountGUID = "AccountGUID";
	}
}
