/*
 * Holds the column names of BillingRunCustomerCodeEmailStatus as constants, which must equal the
 * Column attribute texts in DTOBasic.
 */
namespace Unique.DTO.View.BillingRunCustomerCodeEmailStatus
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingRunCustomerCodeEmailStatus";
		public const string FdBillingRunGUID = "BillingRunGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdActivityDate = "Activity_Date";
		public const string FdLogMessage = "Log_Message";
	}
}
