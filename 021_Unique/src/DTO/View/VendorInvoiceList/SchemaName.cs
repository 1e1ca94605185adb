/*
 * Returns the view name and the column names of VendorInvoiceList from instance methods, each able
 * to put the view name in front of the column for places that need a qualified reference. Every Fn
 * method follows one pattern: start from the bare column literal, and when includeTableName is
 * true prepend the view name and a dot. The literals repeat the constants of SchemaDef in this
 * namespace, and nothing ties the two together, so they must be kept matching by hand. No state is
 * kept, so calls can be made in any order on any instance.
 */
namespace Unique.DTO.View.VendorInvoiceList
{
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Unlike SchemaDef, the members here are instance methods, so callers need an instance; the
    /// class has no fields, so every instance gives the same results.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name with no parameters. The Fn methods below do not call this
        /// method; each repeats the same literal, so changing the view name means editing every
        /// method as well as this one.
        /// </summary>
        public string TableOrViewName() => "VendorInvoiceList";
        /// <summary>
        /// With the default false the bare name comes back: FnGUID() gives GUID, while FnGUID(true)
        /// gives VendorInvoiceList.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // returnStr starts as the bare column name and is replaced at most once, so a result
            // carries no prefix or exactly one.
            string returnStr = "GUID";
            // Only the view name and a dot are added; no quoting or brackets go around either
            // part, so the result is the two names joined as written.
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// FnVendorName(true) gives VendorInvoiceList.Vendor_Name; the default gives Vendor_Name,
        /// which is enough when only this view is queried.
        /// </summary>
        public string FnVendorName(bool includeTableName = false)
        {
            string returnStr = "Vendor_Name";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// Every Fn method has this same body, and only the column literal differs; that literal
        /// keeps the underscores the method name drops, so FnInvoiceNumber returns Invoice_Number.
        /// </summary>
        public string FnInvoiceNumber(bool includeTableName = false)
        {
            string returnStr = "Invoice_Number";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnInvoiceDate(bool includeTableName = false)
        {
            string returnStr = "Invoice_Date";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnPaymentDueDate(bool includeTableName = false)
        {
            string returnStr = "Payment_Due_Date";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnCustomerNumber(bool includeTableName = false)
        {
            string returnStr = "Customer_Number";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnBillingCurrency(bool includeTableName = false)
        {
            string returnStr = "Billing_Currency";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// Returns Total_Invoice_Amount, the same string as SchemaDef.FdTotalInvoiceAmount;
        /// renaming the column means editing both.
        /// </summary>
        public string FnTotalInvoiceAmount(bool includeTableName = false)
        {
            string returnStr = "Total_Invoice_Amount";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// With the prefix this returns VendorInvoiceList.Foreign_Currency_Total_Invoice_Amount.
        /// </summary>
        public string FnForeignCurrencyTotalInvoiceAmount(bool includeTableName = false)
        {
            string returnStr = "Foreign_Currency_Total_Invoice_Amount";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnBillingRunCreationDate(bool includeTableName = false)
        {
            string returnStr = "Billing_Run_Creation_Date";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// The lower-case "for" in the method name mirrors the column
        /// Billing_Run_Effective_Date_for_Exchange_Rate; the literal, not the method name, decides
        /// the returned string.
        /// </summary>
        public string FnBillingRunEffectiveDateforExchangeRate(bool includeTableName = false)
        {
            string returnStr = "Billing_Run_Effective_Date_for_Exchange_Rate";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnBillingRunReleaseDate(bool includeTableName = false)
        {
            string returnStr = "Billing_Run_Release_Date";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// The ten information methods differ only in the trailing digit, from 1 to 10. No method
        /// takes an index, so callers choose the numbered method directly.
        /// </summary>
        public string FnMiscellaneousInvoiceInformation1(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_1";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation2(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_2";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation3(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_3";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation4(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_4";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation5(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_5";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation6(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_6";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation7(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_7";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation8(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_8";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceInformation9(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_9";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// This name ends in _10, with two digits, so an ordinal string sort of these names places
        /// it before _2.
        /// </summary>
        public string FnMiscellaneousInvoiceInformation10(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Information_10";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// The state series repeats the same shape for Miscellaneous_Invoice_State_1 through
        /// Miscellaneous_Invoice_State_10.
        /// </summary>
        public string FnMiscellaneousInvoiceState1(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_1";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState2(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_2";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState3(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_3";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState4(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_4";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState5(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_5";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState6(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_6";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState7(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_7";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState8(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_8";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState9(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_9";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceState10(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_State_10";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// The date series stops at five, so FnMiscellaneousInvoiceDate5 is the last method in it.
        /// </summary>
        public string FnMiscellaneousInvoiceDate1(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Date_1";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceDate2(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Date_2";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceDate3(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Date_3";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceDate4(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Date_4";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        public string FnMiscellaneousInvoiceDate5(bool includeTableName = false)
        {
            string returnStr = "Miscellaneous_Invoice_Date_5";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// This is the last column of the view. Its qualified form is
        /// VendorInvoiceList.Invoice_Notes, matching SchemaDef.FdInvoiceNotes.
        /// </summary>
        public string FnInvoiceNotes(bool includeTableName = false)
        {
            string returnStr = "Invoice_Notes";
            if(includeTableName)
                returnStr = "VendorInvoiceList." + returnStr;
            return returnStr;
        }
    } // End Schema
}
