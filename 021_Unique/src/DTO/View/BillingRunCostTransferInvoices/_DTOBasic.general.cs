/*
 * Maps each row of the cost-transfer invoice view to one serializable object whose properties
 * mirror the view's columns, and offers a shallow Copy. Both NPoco and the project's own
 * reflection attributes name the same view and columns, so the two layers agree only while those
 * strings are kept equal. Almost every column is nullable, so readers must expect missing values
 * everywhere except BillingPeriodRunGUID.
 */
using Unique.Lib.NPoco;

namespace Unique.DTO.View.BillingRunCostTransferInvoices
{
    /// <summary>
    /// Unlike the menu-list view's DTOBasic, this class implements only IDTOBase, not GUIDField,
    /// and its GUID is nullable. ExplicitColumns makes NPoco map only properties marked Column, so
    /// a new property without that attribute is ignored by NPoco.
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("BillingRunCostTransferInvoices")]
    [TableName("BillingRunCostTransferInvoices")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        #region
        /// <summary>
        /// GUID is a nullable Guid here, so code written for a non-nullable GUID must check
        /// HasValue first.
        /// </summary>
        [Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid? GUID { get; set; }
        /// <summary>
        /// Nullable Guid for the billing run; the column text has no underscore, matching
        /// FnBillingRunGUID in SchemaName.
        /// </summary>
        [Column("BillingRunGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        public System.Guid? BillingRunGUID { get; set; }
        /// <summary>
        /// VendorGUID and VendorName both come straight from the view; nothing in this class checks
        /// that they agree.
        /// </summary>
        [Column("VendorGUID")]
        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        public System.Guid? VendorGUID { get; set; }
        [Column("Vendor_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        public string VendorName { get; set; }
        /// <summary>
        /// InvoiceNumber is text; nothing in this class parses or validates it.
        /// </summary>
        [Column("Invoice_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
        public string InvoiceNumber { get; set; }
        /// <summary>
        /// Nullable DateTime, so a row without an invoice date leaves this null.
        /// </summary>
        [Column("Invoice_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
        public System.DateTime? InvoiceDate { get; set; }
        /// <summary>
        /// Discrepancy amount as a nullable decimal; the Foreign_Currency_ twin follows, and the
        /// two are separate values that this class never converts between.
        /// </summary>
        [Column("Discrepancy_Transfer_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Discrepancy_Transfer_Amount")]
        public decimal? DiscrepancyTransferAmount { get; set; }
        [Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        public decimal? ForeignCurrencyDiscrepancyTransferAmount { get; set; }
        /// <summary>
        /// Nullable DateTime, like InvoiceDate.
        /// </summary>
        [Column("Payment_Due_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Payment_Due_Date")]
        public System.DateTime? PaymentDueDate { get; set; }
        /// <summary>
        /// Held as a string, like InvoiceNumber.
        /// </summary>
        [Column("Customer_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Number")]
        public string CustomerNumber { get; set; }
        /// <summary>
        /// Nullable Guid for the CurrencyExchangeRateMainGUID column; no rate is looked up or
        /// applied in this class.
        /// </summary>
        [Column("CurrencyExchangeRateMainGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CurrencyExchangeRateMainGUID")]
        public System.Guid? CurrencyExchangeRateMainGUID { get; set; }
        /// <summary>
        /// BillingCurrency is a string with no length or format check here.
        /// </summary>
        [Column("Billing_Currency")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
        public string BillingCurrency { get; set; }
        /// <summary>
        /// TotalInvoiceAmount and ForeignCurrencyTotalInvoiceAmount are nullable decimals, so sums
        /// over rows must handle null, for example with GetValueOrDefault().
        /// </summary>
        [Column("Total_Invoice_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Invoice_Amount")]
        public decimal? TotalInvoiceAmount { get; set; }
        [Column("Foreign_Currency_Total_Invoice_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Total_Invoice_Amount")]
        public decimal? ForeignCurrencyTotalInvoiceAmount { get; set; }
        /// <summary>
        /// Fifteen MiscellaneousInvoiceInformation string properties follow, numbered 1 to 15 with
        /// the same number in each column name.
        /// </summary>
        [Column("Miscellaneous_Invoice_Information_1")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_1")]
        public string MiscellaneousInvoiceInformation1 { get; set; }
        [Column("Miscellaneous_Invoice_Information_2")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_2")]
        public string MiscellaneousInvoiceInformation2 { get; set; }
        [Column("Miscellaneous_Invoice_Information_3")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_3")]
        public string MiscellaneousInvoiceInformation3 { get; set; }
        [Column("Miscellaneous_Invoice_Information_4")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_4")]
        public string MiscellaneousInvoiceInformation4 { get; set; }
        [Column("Miscellaneous_Invoice_Information_5")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_5")]
        public string MiscellaneousInvoiceInformation5 { get; set; }
        /// <summary>
        /// Property and column number match, so MiscellaneousInvoiceInformation6 reads
        /// "Miscellaneous_Invoice_Information_6".
        /// </summary>
        [Column("Miscellaneous_Invoice_Information_6")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_6")]
        public string MiscellaneousInvoiceInformation6 { get; set; }
        [Column("Miscellaneous_Invoice_Information_7")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_7")]
        public string MiscellaneousInvoiceInformation7 { get; set; }
        [Column("Miscellaneous_Invoice_Information_8")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_8")]
        public string MiscellaneousInvoiceInformation8 { get; set; }
        [Column("Miscellaneous_Invoice_Information_9")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_9")]
        public string MiscellaneousInvoiceInformation9 { get; set; }
        /// <summary>
        /// From 10 upward the column suffix has two digits, while the earlier ones carry no
        /// padding.
        /// </summary>
        [Column("Miscellaneous_Invoice_Information_10")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_10")]
        public string MiscellaneousInvoiceInformation10 { get; set; }
        [Column("Miscellaneous_Invoice_Information_11")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_11")]
        public string MiscellaneousInvoiceInformation11 { get; set; }
        [Column("Miscellaneous_Invoice_Information_12")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_12")]
        public string MiscellaneousInvoiceInformation12 { get; set; }
        [Column("Miscellaneous_Invoice_Information_13")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_13")]
        public string MiscellaneousInvoiceInformation13 { get; set; }
        [Column("Miscellaneous_Invoice_Information_14")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_14")]
        public string MiscellaneousInvoiceInformation14 { get; set; }
        /// <summary>
        /// MiscellaneousInvoiceInformation15 is the last string slot of this group.
        /// </summary>
        [Column("Miscellaneous_Invoice_Information_15")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_15")]
        public string MiscellaneousInvoiceInformation15 { get; set; }
        /// <summary>
        /// The ten MiscellaneousInvoiceState properties are bool?, so each can be true, false or
        /// null; treat null separately from false when testing them.
        /// </summary>
        [Column("Miscellaneous_Invoice_State_1")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_1")]
        public bool? MiscellaneousInvoiceState1 { get; set; }
        [Column("Miscellaneous_Invoice_State_2")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_2")]
        public bool? MiscellaneousInvoiceState2 { get; set; }
        [Column("Miscellaneous_Invoice_State_3")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_3")]
        public bool? MiscellaneousInvoiceState3 { get; set; }
        [Column("Miscellaneous_Invoice_State_4")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_4")]
        public bool? MiscellaneousInvoiceState4 { get; set; }
        [Column("Miscellaneous_Invoice_State_5")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_5")]
        public bool? MiscellaneousInvoiceState5 { get; set; }
        [Column("Miscellaneous_Invoice_State_6")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_6")]
        public bool? MiscellaneousInvoiceState6 { get; set; }
        [Column("Miscellaneous_Invoice_State_7")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_7")]
        public bool? MiscellaneousInvoiceState7 { get; set; }
        [Column("Miscellaneous_Invoice_State_8")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_8")]
        public bool? MiscellaneousInvoiceState8 { get; set; }
        [Column("Miscellaneous_Invoice_State_9")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_9")]
        public bool? MiscellaneousInvoiceState9 { get; set; }
        /// <summary>
        /// MiscellaneousInvoiceState10 closes the state group.
        /// </summary>
        [Column("Miscellaneous_Invoice_State_10")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_10")]
        public bool? MiscellaneousInvoiceState10 { get; set; }
        /// <summary>
        /// Five nullable DateTime slots, MiscellaneousInvoiceDate1 to 5, follow.
        /// </summary>
        [Column("Miscellaneous_Invoice_Date_1")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_1")]
        public System.DateTime? MiscellaneousInvoiceDate1 { get; set; }
        [Column("Miscellaneous_Invoice_Date_2")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_2")]
        public System.DateTime? MiscellaneousInvoiceDate2 { get; set; }
        [Column("Miscellaneous_Invoice_Date_3")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_3")]
        public System.DateTime? MiscellaneousInvoiceDate3 { get; set; }
        [Column("Miscellaneous_Invoice_Date_4")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_4")]
        public System.DateTime? MiscellaneousInvoiceDate4 { get; set; }
        /// <summary>
        /// MiscellaneousInvoiceDate5 is the last date slot.
        /// </summary>
        [Column("Miscellaneous_Invoice_Date_5")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_5")]
        public System.DateTime? MiscellaneousInvoiceDate5 { get; set; }
        /// <summary>
        /// InvoiceNotes is a string, like the information slots.
        /// </summary>
        [Column("Invoice_Notes")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Notes")]
        public string InvoiceNotes { get; set; }
        /// <summary>
        /// The only non-nullable property in the class; code that checks the other Guid columns
        /// with HasValue cannot do so here.
        /// </summary>
        [Column("BillingPeriodRunGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingPeriodRunGUID")]
        public System.Guid BillingPeriodRunGUID { get; set; }
        #endregion
        /// <summary>
        /// MemberwiseClone copies each property value; all are value types, nullable value types or
        /// strings, so editing the copy's properties never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
