/*
 * Supplies the column names of the FundedProgramDynamicBillingFB60 view, both as constants in
 * SchemaDef and through SchemaName. SchemaName implements IViewDynamicBillingReport, so report
 * code can ask for columns without knowing which view it is reading. Every Fn method of SchemaName
 * starts from a bare column name and, when includeTableName is true, prefixes it with the view
 * name and a dot for use in qualified SQL. FnGUID reads its name from SchemaDef, while the other
 * Fn methods repeat the names as literals, so a column rename has to be made both in SchemaDef and
 * in the matching method.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.DTO.View.FundedProgramDynamicBillingFB60
{
    /// <summary>
    /// Holds no state; every method returns a fresh string, so one instance can be shared across
    /// callers.
    /// </summary>
    public class SchemaName : IViewDynamicBillingReport
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName but as a literal, so both must change
        /// together if the view is renamed.
        /// </summary>
        public string TableOrViewName() { return "FundedProgramDynamicBillingFB60"; }
        /// <summary>
        /// With the default false the result is just GUID; with true it becomes
        /// FundedProgramDynamicBillingFB60.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        /// <summary>
        /// Written as a literal that must match SchemaDef.FdBillingRunGUID; for example,
        /// FnBillingRunGUID(true) gives FundedProgramDynamicBillingFB60.BillingRunGUID.
        /// </summary>
        public string FnBillingRunGUID(bool includeTableName = false)
        {
            string fieldName = "BillingRunGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// Returns Vendor_Name, or FundedProgramDynamicBillingFB60.Vendor_Name when qualified.
        /// </summary>
        public string FnVendorName(bool includeTableName = false)
        {
            string fieldName = "Vendor_Name";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnInvoiceNumber(bool includeTableName = false)
        {
            string fieldName = "Invoice_Number";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnExchangeRateType(bool includeTableName = false)
        {
            string fieldName = "Exchange_Rate_Type";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnBillingCurrency(bool includeTableName = false)
        {
            string fieldName = "Billing_Currency";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnExchangeRate(bool includeTableName = false)
        {
            string fieldName = "Exchange_Rate";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnAccountNumber(bool includeTableName = false)
        {
            string fieldName = "Account_Number";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string fieldName = "BillingAccountGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnFundedAccountAssocGUID(bool includeTableName = false)
        {
            string fieldName = "FundedAccountAssocGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        /// <summary>
        /// The column name keeps its underscores when qualified: FnPendingAccountCharges(true)
        /// yields FundedProgramDynamicBillingFB60.Pending_Account_Charges.
        /// </summary>
        public string FnPendingAccountCharges(bool includeTableName = false)
        {
            string fieldName = "Pending_Account_Charges";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnPendingAccountForeignCurrencyCharges(bool includeTableName = false)
        {
            string fieldName = "Pending_Account_Foreign_Currency_Charges";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnFundsCenter(bool includeTableName = false)
        {
            string fieldName = "Funds_Center";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        /// <summary>
        /// The bare result Fund is a short, generic word, so passing true to qualify it avoids
        /// ambiguity when this view shares a query with another source that has a column of the
        /// same name.
        /// </summary>
        public string FnFund(bool includeTableName = false)
        {
            string fieldName = "Fund";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnFunctionalArea(bool includeTableName = false)
        {
            string fieldName = "Functional_Area";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnFundedProgram(bool includeTableName = false)
        {
            string fieldName = "Funded_Program";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnAdditionalFundInformation(bool includeTableName = false)
        {
            string fieldName = "Additional_Fund_Information";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        /// <summary>
        /// This literal must match SchemaDef.FdAvailableAllotment; the compiler does not check that
        /// the two strings agree.
        /// </summary>
        public string FnAvailableAllotment(bool includeTableName = false)
        {
            string fieldName = "Available_Allotment";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        public string FnPendingFundedProgramCharges(bool includeTableName = false)
        {
            string fieldName = "Pending_Funded_Program_Charges";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
        
        /// <summary>
        /// Like the other literals, this one must match its SchemaDef constant, here
        /// FdRemainingBalance.
        /// </summary>
        public string FnRemainingBalance(bool includeTableName = false)
        {
            string fieldName = "Remaining_Balance";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
    }
    
    /// <summary>
    /// Holds the same names as compile-time constants, which can be used in attribute arguments and
    /// switch cases where the SchemaName methods cannot be called.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Matches the string returned by SchemaName.TableOrViewName().
        /// </summary>
        public const string TableOrViewName = "FundedProgramDynamicBillingFB60";
        /// <summary>
        /// This is the only constant that SchemaName reads directly, through FnGUID; the rest are
        /// mirrored by literals in the Fn methods.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdVendorName = "Vendor_Name";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdExchangeRateType = "Exchange_Rate_Type";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdExchangeRate = "Exchange_Rate";
        public const string FdAccountNumber = "Account_Number";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
        public const string FdPendingAccountCharges = "Pending_Account_Charges";
        public const string FdPendingAccountForeignCurrencyCharges = "Pending_Account_Foreign_Currency_Charges";
        public const string FdFundsCenter = "Funds_Center";
        public const string FdFund = "Fund";
        public const string FdFunctionalArea = "Functional_Area";
        public const string FdFundedProgram = "Funded_Program";
        public const string FdAdditionalFundInformation = "Additional_Fund_Information";
        public const string FdAvailableAllotment = "Available_Allotment";
        public const string FdPendingFundedProgramCharges = "Pending_Funded_Program_Charges";
        public const string FdRemainingBalance = "Remaining_Balance";
    }
}
