/*
 * Holds the column names of BillingRunInsufficientFundsDetails as constants. Each value must equal
 * the matching Column attribute text in DTOBasic and the literal that SchemaName returns.
 */
namespace Unique.DTO.View.BillingRunInsufficientFundsDetails
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingRunInsufficientFundsDetails";
		public const string FdGUID = "GUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdInsufficientFunds = "Insufficient_Funds";
		public const string FdBillingPeriodGUID = "BillingPeriodGUID";
		public const string FdBillingStartDate = "Billing_Start_Date";
		public const string FdBillingEndDate = "Billing_End_Date";
	}
}
