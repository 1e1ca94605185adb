/*
 * Maps one row of the VendorInvoiceList source to a plain object, using two parallel sets of
 * column attributes: NPoco's, which drive its row mapping, and the project's reflection-based
 * Column attribute, which the project's DTO utilities read. Every property carries both attributes
 * with the same column name, so a renamed or added column needs both changed together. The Query
 * class in this namespace binds to this type through CommonQuery<DTOBasic>. Copy gives callers a
 * detached duplicate of a loaded row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.VendorInvoiceList
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties marked with its Column attribute, so a new
    /// property without it is skipped on reads and writes. TableName serves NPoco, and TableOrView
    /// serves the reflection layer; both carry the same name. Serializable works here because every
    /// property type is serializable.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceList")]
    [TableName("VendorInvoiceList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Until a row is loaded or a value is assigned, this holds Guid.Empty, like any unset
        /// Guid.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Attribute names are the underscore-separated column names and differ from the property
        /// names, so hand-written SQL filters must use Vendor_Name, not VendorName.
        /// </summary>
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        public string VendorName { get; set; }

        [Unique.Lib.NPoco.Column("Invoice_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
        public string InvoiceNumber { get; set; }

        /// <summary>
        /// Non-nullable, so an unset instance reports DateTime.MinValue rather than null. Code that
        /// checks whether a date is present cannot test for null here.
        /// </summary>
        [Unique.Lib.NPoco.Column("Invoice_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
        public DateTime InvoiceDate { get; set; }

        /// <summary>
        /// Non-nullable like InvoiceDate, so it defaults to DateTime.MinValue when unset.
        /// </summary>
        [Unique.Lib.NPoco.Column("Payment_Due_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Payment_Due_Date")]
        public DateTime PaymentDueDate { get; set; }

        [Unique.Lib.NPoco.Column("Customer_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Number")]
        public string CustomerNumber { get; set; }

        [Unique.Lib.NPoco.Column("Billing_Currency")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
        public string BillingCurrency { get; set; }

        /// <summary>
        /// Defaults to 0 when unset, so a zero total cannot be told apart from a missing one on a
        /// freshly built instance.
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Invoice_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Invoice_Amount")]
        public decimal TotalInvoiceAmount { get; set; }

        /// <summary>
        /// Nullable, unlike TotalInvoiceAmount, so null can mean no foreign-currency amount while 0
        /// remains a real value.
        /// </summary>
        [Unique.Lib.NPoco.Column("Foreign_Currency_Total_Invoice_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Total_Invoice_Amount")]
        public decimal? ForeignCurrencyTotalInvoiceAmount { get; set; }

        /// <summary>
        /// The three billing-run dates are nullable, so an invoice with no billing-run data carries
        /// null rather than DateTime.MinValue.
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Creation_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Creation_Date")]
        public DateTime? BillingRunCreationDate { get; set; }

        [Unique.Lib.NPoco.Column("Billing_Run_Effective_Date_for_Exchange_Rate")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Effective_Date_for_Exchange_Rate")]
        public DateTime? BillingRunEffectiveDateforExchangeRate { get; set; }

        [Unique.Lib.NPoco.Column("Billing_Run_Release_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Release_Date")]
        public DateTime? BillingRunReleaseDate { get; set; }

        /// <summary>
        /// One of ten generic text slots. The numeric suffix of each property always matches its
        /// column suffix, so slot 3 reads Miscellaneous_Invoice_Information_3.
        /// </summary>
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_1")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_1")]
        public string MiscellaneousInvoiceInformation1 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_2")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_2")]
        public string MiscellaneousInvoiceInformation2 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_3")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_3")]
        public string MiscellaneousInvoiceInformation3 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_4")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_4")]
        public string MiscellaneousInvoiceInformation4 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_5")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_5")]
        public string MiscellaneousInvoiceInformation5 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_6")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_6")]
        public string MiscellaneousInvoiceInformation6 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_7")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_7")]
        public string MiscellaneousInvoiceInformation7 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_8")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_8")]
        public string MiscellaneousInvoiceInformation8 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_9")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_9")]
        public string MiscellaneousInvoiceInformation9 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Information_10")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Information_10")]
        public string MiscellaneousInvoiceInformation10 { get; set; }

        /// <summary>
        /// One of ten non-nullable flags. An unset flag reads false, the same as an explicit false.
        /// </summary>
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_1")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_1")]
        public bool MiscellaneousInvoiceState1 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_2")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_2")]
        public bool MiscellaneousInvoiceState2 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_3")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_3")]
        public bool MiscellaneousInvoiceState3 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_4")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_4")]
        public bool MiscellaneousInvoiceState4 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_5")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_5")]
        public bool MiscellaneousInvoiceState5 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_6")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_6")]
        public bool MiscellaneousInvoiceState6 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_7")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_7")]
        public bool MiscellaneousInvoiceState7 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_8")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_8")]
        public bool MiscellaneousInvoiceState8 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_9")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_9")]
        public bool MiscellaneousInvoiceState9 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_State_10")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_State_10")]
        public bool MiscellaneousInvoiceState10 { get; set; }

        /// <summary>
        /// One of five nullable generic dates. Null here means no value, unlike the non-nullable
        /// InvoiceDate.
        /// </summary>
        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_1")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_1")]
        public DateTime? MiscellaneousInvoiceDate1 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_2")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_2")]
        public DateTime? MiscellaneousInvoiceDate2 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_3")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_3")]
        public DateTime? MiscellaneousInvoiceDate3 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_4")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_4")]
        public DateTime? MiscellaneousInvoiceDate4 { get; set; }

        [Unique.Lib.NPoco.Column("Miscellaneous_Invoice_Date_5")]
        [Unique.Utilities.DTO.Reflection.Column("Miscellaneous_Invoice_Date_5")]
        public DateTime? MiscellaneousInvoiceDate5 { get; set; }

        /// <summary>
        /// Free-text notes. As a string property it is null until assigned or loaded.
        /// </summary>
        [Unique.Lib.NPoco.Column("Invoice_Notes")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Notes")]
        public string InvoiceNotes { get; set; }

        /// <summary>
        /// Returns a shallow copy. Every property is a value type, a nullable value type or an
        /// immutable string, so assigning any property on the copy never changes the original. No
        /// constructor runs during the copy.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone returns object, so the cast restores the DTOBasic type. It cannot
            // fail because the clone has the runtime type of this.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
