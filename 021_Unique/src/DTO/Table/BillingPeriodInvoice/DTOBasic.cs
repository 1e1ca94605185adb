/*
 * Maps one row of the BillingPeriodInvoice table to DTOBasic. Compare adds a field-by-field
 * equality check, and Query hands out query helpers typed to this row. DTOBasic carries two
 * parallel sets of mapping attributes: one set from the Unique namespaces and one from
 * Unique.Lib.NPoco, each naming the same table, key and columns. Copy and IsMatch both depend on
 * the property list. Copy picks up new properties on its own, while IsMatch must be edited by hand
 * for each one.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

namespace Unique.DTO.Table.BillingPeriodInvoice
{
       /// <summary>
       /// Both attribute sets name BillingPeriodInvoice and must stay in step. Under
       /// ExplicitColumns, only properties that carry the NPoco Column attribute are mapped by that
       /// library, so a new property needs both Column attributes. Serializable lets the object be
       /// serialized through its auto-property backing fields.
       /// </summary>
       [Serializable]
     [TableOrView("BillingPeriodInvoice")]
     [Unique.Lib.NPoco.TableName("BillingPeriodInvoice")]
     [Unique.Lib.NPoco.PrimaryKey("GUID")]
     [Unique.Lib.NPoco.ExplicitColumns]
     
    public class DTOBasic : IDTOBase
        ,GUIDField
        
    {
        /// <summary>
        /// Marked as the key in both mappings. As a non-nullable Guid it holds Guid.Empty until it
        /// is set.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID {get;set;}
             
        /// <summary>
        /// BillingRunGUID and VendorGUID are non-nullable, so an unset value is Guid.Empty rather
        /// than null.
        /// </summary>
        [Column("BillingRunGUID")]
        [Unique.Lib.NPoco.Column("BillingRunGUID")]
        public Guid BillingRunGUID {get;set;}
             
        [Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Guid VendorGUID {get;set;}

        [Column("Vendor_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        public string VendorName {get;set;}
             
        [Column("Invoice_Number")]
        [Unique.Lib.NPoco.Column("Invoice_Number")]
        public string InvoiceNumber {get;set;}
             
        /// <summary>
        /// This is a non-nullable DateTime, so an unset date reads as DateTime.MinValue, not null;
        /// the same holds for PaymentDueDate.
        /// </summary>
        [Column("Invoice_Date")]
        [Unique.Lib.NPoco.Column("Invoice_Date")]
        public DateTime InvoiceDate {get;set;}
             
        /// <summary>
        /// Amount columns come in pairs. The base amount is a non-nullable decimal that defaults to
        /// 0, while the foreign currency amount is nullable and stays null until set.
        /// </summary>
        [Column("Discrepancy_Transfer_Amount")]
        [Unique.Lib.NPoco.Column("Discrepancy_Transfer_Amount")]
        public decimal DiscrepancyTransferAmount {get;set;}
             
        [Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        [Unique.Lib.NPoco.Column("Foreign_Currency_Discrepancy_Transfer_Amount")]
        public Nullable<decimal> ForeignCurrencyDiscrepancyTransferAmount {get;set;}
             
        [Column("Payment_Due_Date")]
        [Unique.Lib.NPoco.Column("Payment_Due_Date")]
        public DateTime PaymentDueDate {get;set;}

        [Column("Customer_Number")]
        [Unique.Lib.NPoco.Column("Customer_Number")]
        public string CustomerNumber {get;set;}
             
        /// <summary>
        /// Nullable, so the exchange rate link can be left unset, unlike the three GUID columns
        /// above.
        /// </summary>
        [Column("CurrencyExchangeRateMainGUID")]
        [Unique.Lib.NPoco.Column("CurrencyExchangeRateMainGUID")]
        public Nullable<Guid> CurrencyExchangeRateMainGUID {get;set;}

        [Column("Billing_Currency")]
        [Unique.Lib.NPoco.Column("Billing_Currency")]
        public string BillingCurrency {get;set;}
             
        [Column("Total_Invoice_Amount")]
        [Unique.Lib.NPoco.Column("Total_Invoice_Amount")]
        public decimal TotalInvoiceAmount {get;set;}
             
        [Column("Foreign_Currency_Total_Invoice_Amount")]
        [Unique.Lib.NPoco.Column("Foreign_Currency_Total_Invoice_Amount")]
        public Nullable<decimal> ForeignCurrencyTotalInvoiceAmount {get;set;}

        [Column("Miscellaneous_Invoice_Information_1")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_1")]
        public string MiscellaneousInvoiceInformation1 {get;set;}

        [Column("Miscellaneous_Invoice_Information_2")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_2")]
        public string MiscellaneousInvoiceInformation2 {get;set;}

        [Column("Miscellaneous_Invoice_Information_3")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_3")]
        public string MiscellaneousInvoiceInformation3 {get;set;}

        [Column("Miscellaneous_Invoice_Information_4")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_4")]
        public string MiscellaneousInvoiceInformation4 {get;set;}

        [Column("Miscellaneous_Invoice_Information_5")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_5")]
        public string MiscellaneousInvoiceInformation5 {get;set;}

        [Column("Miscellaneous_Invoice_Information_6")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_6")]
        public string MiscellaneousInvoiceInformation6 {get;set;}

        [Column("Miscellaneous_Invoice_Information_7")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_7")]
        public string MiscellaneousInvoiceInformation7 {get;set;}

        [Column("Miscellaneous_Invoice_Information_8")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_8")]
        public string MiscellaneousInvoiceInformation8 {get;set;}

        [Column("Miscellaneous_Invoice_Information_9")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_9")]
        public string MiscellaneousInvoiceInformation9 {get;set;}

        [Column("Miscellaneous_Invoice_Information_10")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_10")]
        public string MiscellaneousInvoiceInformation10 {get;set;}

        [Column("Miscellaneous_Invoice_Information_11")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_11")]
        public string MiscellaneousInvoiceInformation11 {get;set;}

        [Column("Miscellaneous_Invoice_Information_12")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_12")]
        public string MiscellaneousInvoiceInformation12 {get;set;}

        [Column("Miscellaneous_Invoice_Information_13")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_13")]
        public string MiscellaneousInvoiceInformation13 {get;set;}

        [Column("Miscellaneous_Invoice_Information_14")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_14")]
        public string MiscellaneousInvoiceInformation14 {get;set;}

        [Column("Miscellaneous_Invoice_Information_15")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_15")]
        public string MiscellaneousInvoiceInformation15 {get;set;}

        /// <summary>
        /// The ten state flags are plain bools. An unset flag reads as false and cannot be told
        /// apart from an explicit false.
        /// </summary>
        [Column("Miscellaneous_Invoice_State_1")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_1")]
        public bool MiscellaneousInvoiceState1 {get;set;}

        [Column("Miscellaneous_Invoice_State_2")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_2")]
        public bool MiscellaneousInvoiceState2 {get;set;}

        [Column("Miscellaneous_Invoice_State_3")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_3")]
        public bool MiscellaneousInvoiceState3 {get;set;}

        [Column("Miscellaneous_Invoice_State_4")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_4")]
        public bool MiscellaneousInvoiceState4 {get;set;}

        [Column("Miscellaneous_Invoice_State_5")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_5")]
        public bool MiscellaneousInvoiceState5 {get;set;}

        [Column("Miscellaneous_Invoice_State_6")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_6")]
        public bool MiscellaneousInvoiceState6 {get;set;}

        [Column("Miscellaneous_Invoice_State_7")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_7")]
        public bool MiscellaneousInvoiceState7 {get;set;}

        [Column("Miscellaneous_Invoice_State_8")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_8")]
        public bool MiscellaneousInvoiceState8 {get;set;}

        [Column("Miscellaneous_Invoice_State_9")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_9")]
        public bool MiscellaneousInvoiceState9 {get;set;}
             
        [Column("Miscellaneous_Invoice_State_10")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_10")]
        public bool MiscellaneousInvoiceState10 {get;set;}

        /// <summary>
        /// The five miscellaneous dates are nullable, unlike InvoiceDate and PaymentDueDate, so an
        /// unset one stays null.
        /// </summary>
        [Column("Miscellaneous_Invoice_Date_1")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_1")]
        public Nullable<DateTime> MiscellaneousInvoiceDate1 {get;set;}

        [Column("Miscellaneous_Invoice_Date_2")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_2")]
        public Nullable<DateTime> MiscellaneousInvoiceDate2 {get;set;}

        [Column("Miscellaneous_Invoice_Date_3")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_3")]
        public Nullable<DateTime> MiscellaneousInvoiceDate3 {get;set;}

        [Column("Miscellaneous_Invoice_Date_4")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_4")]
        public Nullable<DateTime> MiscellaneousInvoiceDate4 {get;set;}

        [Column("Miscellaneous_Invoice_Date_5")]
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_5")]
        public Nullable<DateTime> MiscellaneousInvoiceDate5 {get;set;}

        [Column("Invoice_Notes")]
        [Unique.Lib.NPoco.Column("Invoice_Notes")]
        public string InvoiceNotes {get;set;}
        /// <summary>
        /// Makes a shallow copy via MemberwiseClone. Every property is a value type, a nullable
        /// value type or an immutable string, so setting a property on the copy never changes the
        /// original. A reference-type property added later would be shared between the two objects.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Holds the equality check apart from the DTO. DTOBasic does not override Equals, so == and
    /// Equals on two DTOBasic objects compare references, not contents.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Compares all 45 properties of the two rows in declaration order and returns false at the
        /// first difference. It returns true only if every one matches. A null argument throws as
        /// soon as its first property is read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // GUID is compared too, so two rows with identical content but different keys do not
            // match.
            if (first.GUID != second.GUID) return false;
            if (first.BillingRunGUID != second.BillingRunGUID) return false;
            if (first.VendorGUID != second.VendorGUID) return false;
            // String != compares contents ordinally and case-sensitively. Null equals only null,
            // so null and an empty string count as different.
            if (first.VendorName != second.VendorName) return false;
            if (first.InvoiceNumber != second.InvoiceNumber) return false;
            // DateTime equality compares ticks only and ignores Kind, so the same ticks marked Utc
            // and Local count as equal.
            if (first.InvoiceDate != second.InvoiceDate) return false;
            // Decimal equality ignores scale, so 10.5m and 10.50m match.
            if (first.DiscrepancyTransferAmount != second.DiscrepancyTransferAmount) return false;
            // Comparison of nullable values is lifted: two nulls match, but null against 0 does
            // not.
            if (first.ForeignCurrencyDiscrepancyTransferAmount != second.ForeignCurrencyDiscrepancyTransferAmount) return false;
            if (first.PaymentDueDate != second.PaymentDueDate) return false;
            if (first.CustomerNumber != second.CustomerNumber) return false;
            // Same nullable rule for Guid: null and Guid.Empty are different values here.
            if (first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID) return false;
            if (first.BillingCurrency != second.BillingCurrency) return false;
            if (first.TotalInvoiceAmount != second.TotalInvoiceAmount) return false;
            if (first.ForeignCurrencyTotalInvoiceAmount != second.ForeignCurrencyTotalInvoiceAmount) return false;
            if (first.MiscellaneousInvoiceInformation1 != second.MiscellaneousInvoiceInformation1) return false;
            if (first.MiscellaneousInvoiceInformation2 != second.MiscellaneousInvoiceInformation2) return false;
            if (first.MiscellaneousInvoiceInformation3 != second.MiscellaneousInvoiceInformation3) return false;
            if (first.MiscellaneousInvoiceInformation4 != second.MiscellaneousInvoiceInformation4) return false;
            if (first.MiscellaneousInvoiceInformation5 != second.MiscellaneousInvoiceInformation5) return false;
            if (first.MiscellaneousInvoiceInformation6 != second.MiscellaneousInvoiceInformation6) return false;
            if (first.MiscellaneousInvoiceInformation7 != second.MiscellaneousInvoiceInformation7) return false;
            if (first.MiscellaneousInvoiceInformation8 != second.MiscellaneousInvoiceInformation8) return false;
            if (first.MiscellaneousInvoiceInformation9 != second.MiscellaneousInvoiceInformation9) return false;
            if (first.MiscellaneousInvoiceInformation10 != second.MiscellaneousInvoiceInformation10) return false;
            if (first.MiscellaneousInvoiceInformation11 != second.MiscellaneousInvoiceInformation11) return false;
            if (first.MiscellaneousInvoiceInformation12 != second.MiscellaneousInvoiceInformation12) return false;
            if (first.MiscellaneousInvoiceInformation13 != second.MiscellaneousInvoiceInformation13) return false;
            if (first.MiscellaneousInvoiceInformation14 != second.MiscellaneousInvoiceInformation14) return false;
            if (first.MiscellaneousInvoiceInformation15 != second.MiscellaneousInvoiceInformation15) return false;
            if (first.MiscellaneousInvoiceState1 != second.MiscellaneousInvoiceState1) return false;
            if (first.MiscellaneousInvoiceState2 != second.MiscellaneousInvoiceState2) return false;
            if (first.MiscellaneousInvoiceState3 != second.MiscellaneousInvoiceState3) return false;
            if (first.MiscellaneousInvoiceState4 != second.MiscellaneousInvoiceState4) return false;
            if (first.MiscellaneousInvoiceState5 != second.MiscellaneousInvoiceState5) return false;
            if (first.MiscellaneousInvoiceState6 != second.MiscellaneousInvoiceState6) return false;
            if (first.MiscellaneousInvoiceState7 != second.MiscellaneousInvoiceState7) return false;
            if (first.MiscellaneousInvoiceState8 != second.MiscellaneousInvoiceState8) return false;
            if (first.MiscellaneousInvoiceState9 != second.MiscellaneousInvoiceState9) return false;
            if (first.MiscellaneousInvoiceState10 != second.MiscellaneousInvoiceState10) return false;
            if (first.MiscellaneousInvoiceDate1 != second.MiscellaneousInvoiceDate1) return false;
            if (first.MiscellaneousInvoiceDate2 != second.MiscellaneousInvoiceDate2) return false;
            if (first.MiscellaneousInvoiceDate3 != second.MiscellaneousInvoiceDate3) return false;
            if (first.MiscellaneousInvoiceDate4 != second.MiscellaneousInvoiceDate4) return false;
            if (first.MiscellaneousInvoiceDate5 != second.MiscellaneousInvoiceDate5) return false;
            // A property added to DTOBasic needs its own line here, or differences in that
            // property go unnoticed.
            if (first.InvoiceNotes != second.InvoiceNotes) return false;

            return true;
        }
    }

    /// <summary>
    /// Inherits its query surface from CommonTableQuery, typed to DTOBasic, and adds only
    /// GetHelper.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call, pairing DTOBasic with the SchemaName
        /// type in scope. Nothing is cached, so each caller gets its own helper.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
