/*
 * Holds the BillingPeriod table name and its column names. The date and email columns use
 * underscores, so EmailSentDate, for example, maps to Email_Sent_Date.
 */
namespace Unique.DTO.Table.BillingPeriod
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingPeriod";

        public const string FdGUID = "GUID";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdFiscalYearGUID = "FiscalYearGUID";
        public const string FdEmailRequestDate = "Email_Request_Date";
        public const string FdEmailSentDate = "Email_Sent_Date";
    }
}
