/*
 * Returns the column names of the cost-transfer invoice view as strings, each through its own
 * method, optionally qualified with the view name so a name stays unambiguous when the view is
 * joined with other tables in hand-built SQL. The column strings keep the view's underscores while
 * the matching DTOBasic properties drop them, so these methods, not nameof on the properties, give
 * the text the database expects. Nothing here touches the database or holds state.
 */
namespace Unique.DTO.View.BillingRunCostTransferInvoices
{
    /// <summary>
    /// Every method is an instance method, so callers need a SchemaName object; the class has no
    /// fields, so a shared instance gives the same results as a fresh one.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the view name unquoted and without any schema prefix, the same text the column
        /// methods prepend.
        /// </summary>
        public string TableOrViewName() { return "BillingRunCostTransferInvoices"; }
        /// <summary>
        /// Each Fn method has this shape: start from the bare column name and, only when
        /// includeTableName is true, prepend the view name and a dot.
        /// </summary>
        public string FnGUID(bool includeTableName=false) 
        {
            // For example FnGUID() returns "GUID" while FnGUID(true) returns
            // "BillingRunCostTransferInvoices.GUID"; nothing is trimmed or escaped.
            string result = "GUID";
            if (includeTableName)
            {
                // The prefix is a literal here and in every other method rather than a call to
                // TableOrViewName(), so renaming the view means editing each method in this class.
                result = "BillingRunCostTransferInvoices." + result;
            }

            // When includeTableName is false the result is the literal itself, so no method in
            // this class returns null or an empty string.
            return result;
        }
        /// <summary>
        /// Matches DTOBasic.BillingRunGUID, a nullable Guid; FnBillingRunGUID(true) yields
        /// "BillingRunCostTransferInvoices.BillingRunGUID".
        /// </summary>
        public string FnBillingRunGUID(bool includeTableName=false) 
        {
            string result = "BillingRunGUID";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// The column text is "VendorGUID" with no underscore, unlike "Vendor_Name" below, so the
        /// two vendor columns do not share one naming rule.
        /// </summary>
        public string FnVendorGUID(bool includeTableName=false) 
        {
            string result = "VendorGUID";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// With includeTableName true the result is "BillingRunCostTransferInvoices.Vendor_Name";
        /// the qualified form is what a clause needs when another joined table also has a
        /// Vendor_Name column.
        /// </summary>
        public string FnVendorName(bool includeTableName=false) 
        {
            string result = "Vendor_Name";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Backs DTOBasic.InvoiceNumber, which the DTO holds as a string.
        /// </summary>
        public string FnInvoiceNumber(bool includeTableName=false) 
        {
            string result = "Invoice_Number";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Invoice_Date" maps to a nullable DateTime in DTOBasic, as do "Payment_Due_Date" and the
        /// five Miscellaneous_Invoice_Date columns.
        /// </summary>
        public string FnInvoiceDate(bool includeTableName=false) 
        {
            string result = "Invoice_Date";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Backs DiscrepancyTransferAmount, a nullable decimal; the foreign-currency counterpart
        /// has its own method next.
        /// </summary>
        public string FnDiscrepancyTransferAmount(bool includeTableName=false) 
        {
            string result = "Discrepancy_Transfer_Amount";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Qualified, this becomes
        /// "BillingRunCostTransferInvoices.Foreign_Currency_Discrepancy_Transfer_Amount", the
        /// longest name this class returns.
        /// </summary>
        public string FnForeignCurrencyDiscrepancyTransferAmount(bool includeTableName=false) 
        {
            string result = "Foreign_Currency_Discrepancy_Transfer_Amount";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Qualified, this returns "BillingRunCostTransferInvoices.Payment_Due_Date"; unqualified,
        /// just "Payment_Due_Date".
        /// </summary>
        public string FnPaymentDueDate(bool includeTableName=false) 
        {
            string result = "Payment_Due_Date";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Customer_Number" backs a string property in DTOBasic; nothing here checks its format.
        /// </summary>
        public string FnCustomerNumber(bool includeTableName=false) 
        {
            string result = "Customer_Number";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Keeps the GUID suffix without an underscore, like the other GUID columns, so it reads
        /// "CurrencyExchangeRateMainGUID".
        /// </summary>
        public string FnCurrencyExchangeRateMainGUID(bool includeTableName=false) 
        {
            string result = "CurrencyExchangeRateMainGUID";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Billing_Currency" backs DTOBasic.BillingCurrency, a string; the amounts with a
        /// Foreign_Currency prefix are separate columns.
        /// </summary>
        public string FnBillingCurrency(bool includeTableName=false) 
        {
            string result = "Billing_Currency";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Total_Invoice_Amount" and the following "Foreign_Currency_Total_Invoice_Amount" both
        /// map to nullable decimals in DTOBasic.
        /// </summary>
        public string FnTotalInvoiceAmount(bool includeTableName=false) 
        {
            string result = "Total_Invoice_Amount";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Paired with FnTotalInvoiceAmount; only the "Foreign_Currency_" prefix tells the two
        /// column names apart.
        /// </summary>
        public string FnForeignCurrencyTotalInvoiceAmount(bool includeTableName=false) 
        {
            string result = "Foreign_Currency_Total_Invoice_Amount";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// The fifteen Miscellaneous_Invoice_Information methods differ only in the trailing
        /// number, which has no leading zero: FnMiscellaneousInvoiceInformation1(true) gives
        /// "BillingRunCostTransferInvoices.Miscellaneous_Invoice_Information_1". Each maps to a
        /// string property.
        /// </summary>
        public string FnMiscellaneousInvoiceInformation1(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_1";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation2(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_2";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation3(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_3";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation4(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_4";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation5(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_5";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// The number in the method name and in the returned string agree, so 6 here gives
        /// "Miscellaneous_Invoice_Information_6".
        /// </summary>
        public string FnMiscellaneousInvoiceInformation6(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_6";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation7(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_7";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// FnMiscellaneousInvoiceInformation8(true) returns
        /// "BillingRunCostTransferInvoices.Miscellaneous_Invoice_Information_8".
        /// </summary>
        public string FnMiscellaneousInvoiceInformation8(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_8";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation9(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_9";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// From 10 on the suffix has two digits, as in "Miscellaneous_Invoice_Information_10", so
        /// code that builds these names from a number must not pad the single-digit ones.
        /// </summary>
        public string FnMiscellaneousInvoiceInformation10(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_10";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation11(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_11";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation12(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_12";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation13(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_13";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceInformation14(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_14";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Miscellaneous_Invoice_Information_15" is the highest of this group; this class has no
        /// method for a sixteenth one.
        /// </summary>
        public string FnMiscellaneousInvoiceInformation15(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Information_15";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// The ten Miscellaneous_Invoice_State methods map to nullable bool properties, so a row
        /// can hold true, false or no value for each.
        /// </summary>
        public string FnMiscellaneousInvoiceState1(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_1";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Each state column number matches the property suffix, so FnMiscellaneousInvoiceState2
        /// pairs with DTOBasic.MiscellaneousInvoiceState2.
        /// </summary>
        public string FnMiscellaneousInvoiceState2(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_2";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState3(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_3";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState4(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_4";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState5(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_5";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState6(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_6";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState7(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_7";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState8(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_8";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceState9(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_9";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Miscellaneous_Invoice_State_10" ends the state group, which stops at ten rather than
        /// the fifteen used for the information columns.
        /// </summary>
        public string FnMiscellaneousInvoiceState10(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_State_10";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// Numbered 1 to 5; FnMiscellaneousInvoiceDate3(true) returns
        /// "BillingRunCostTransferInvoices.Miscellaneous_Invoice_Date_3".
        /// </summary>
        public string FnMiscellaneousInvoiceDate1(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Date_1";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceDate2(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Date_2";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceDate3(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Date_3";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        public string FnMiscellaneousInvoiceDate4(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Date_4";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Miscellaneous_Invoice_Date_5" is the last of the date group.
        /// </summary>
        public string FnMiscellaneousInvoiceDate5(bool includeTableName=false) 
        {
            string result = "Miscellaneous_Invoice_Date_5";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// "Invoice_Notes" maps to a string property; qualified it reads
        /// "BillingRunCostTransferInvoices.Invoice_Notes".
        /// </summary>
        public string FnInvoiceNotes(bool includeTableName=false) 
        {
            string result = "Invoice_Notes";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }
        /// <summary>
        /// The one column whose DTOBasic property is a non-nullable Guid; every other GUID column
        /// here maps to Guid?.
        /// </summary>
        public string FnBillingPeriodRunGUID(bool includeTableName=false) 
        {
            string result = "BillingPeriodRunGUID";
            if (includeTableName)
            {
                result = "BillingRunCostTransferInvoices." + result;
            }

            return result;
        }

    }
}
