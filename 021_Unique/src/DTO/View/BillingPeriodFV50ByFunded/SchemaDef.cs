/*
 * Holds the name of the billing-period-by-funded-program view and its column names as compile-time
 * string constants, so queries can refer to these columns without retyping literals. There is no
 * per-column method here and nothing adds a view-name prefix.
 */
namespace Unique.DTO.View.BillingPeriodFV50ByFunded
{
    public class SchemaDef
    {
        /// <summary>
        /// Because these are const, their values are copied into calling code at compile time, so
        /// changing one needs those callers rebuilt.
        /// </summary>
        public const string TableOrViewName = @"BillingPeriodFV50ByFunded";
        public const string FdBillingRunGUID = @"BillingRunGUID";
        public const string FdAccountNumber = @"Account_Number";
        public const string FdFundsCenter = @"Funds_Center";
        public const string FdFund = @"Fund";
        public const string FdFunctionalArea = @"Functional_Area";
        public const string FdFundedProgram = @"Funded_Program";
        public const string FdAdditionalFundInformation = @"Additional_Fund_Information";
        public const string FdFundedProgramGUID = @"FundedProgramGUID";
        public const string FdBillingAccountGUID = @"BillingAccountGUID";
        public const string FdExchangeRateType = @"Exchange_Rate_Type";
        public const string FdBillingCurrency = @"Billing_Currency";
        public const string FdPendingAccountCharges = @"Pending_Account_Charges";
        public const string FdPendingAccountForeignCurrencyCharges = @"Pending_Account_Foreign_Currency_Charges";
        public const string FdAvailableAllotment = @"Available_Allotment";
        public const string FdPendingFundedProgramCharges = @"Pending_Funded_Program_Charges";
        public const string FdRemainingBalance = @"Remaining_Balance";

    }
}
