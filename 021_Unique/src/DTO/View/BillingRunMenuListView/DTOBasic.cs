/*
 * Maps one row of the BillingRunMenuListView view to a serializable object, with one auto-property
 * per column. Each property is tagged twice, with a Unique.Lib.NPoco Column attribute and a
 * reflection Column attribute that carry the same name, and the class itself carries the
 * ExplicitColumns, TableOrView and TableName attributes. A renamed column must be changed in both
 * attributes and in this view's SchemaDef and SchemaName strings. The class implements GUIDField
 * as well as IDTOBase, and Copy is its only method.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunMenuListView
{
    ///<summary>
    ///Inherited Class from IDTOBase
    ///</summary>
    [Serializable]
    [TableOrView("BillingRunMenuListView")]
    [Unique.Lib.NPoco.TableName("BillingRunMenuListView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase , GUIDField
    {
        #region Properties

        /// <summary>
        /// GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID
        {
            // This is a plain Guid, so an instance that was never loaded holds Guid.Empty rather
            // than null.
            get; set;
        }

        /// <summary>
        /// Creation_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Creation_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Creation_Date")]
        public DateTime CreationDate
        {
            // Like the billing start and end dates below, this is non-nullable, and a fresh
            // instance holds DateTime.MinValue until a value is assigned.
            get; set;
        }

        /// <summary>
        /// Billing_Run_Type
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Type")]
        public string BillingRunType
        {
            // The run type is held as free text, and this class enforces no set of allowed values.
            get; set;
        }

        /// <summary>
        /// Billing_Start_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public DateTime BillingStartDate
        {
            // The start and end dates are not checked against each other here, so an end date
            // earlier than the start is stored as given.
            get; set;
        }

        /// <summary>
        /// Billing_End_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        public DateTime BillingEndDate
        {
            get; set;
        }

        /// <summary>
        /// Fiscal_Year_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        public string FiscalYearName
        {
            // The fiscal year name is a label string, not a date, so this class does no year
            // arithmetic on it.
            get; set;
        }

        /// <summary>
        /// Invoice_Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Invoice_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
        public string InvoiceNumber
        {
            // The invoice number is kept as a string, so leading zeros or letters survive mapping.
            get; set;
        }

        /// <summary>
        /// Vendor_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        public string VendorName
        {
            // The vendor arrives as its name only, because this view's shape has no vendor key
            // column.
            get; set;
        }

        /// <summary>
        /// Completion_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Completion_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Completion_Date")]
        public DateTime? CompletionDate
        {
            // This is the first of six nullable dates, running down to Exchange_Rate_Applied_Date.
            // A null value stands for a column with no value, which a plain DateTime could not
            // hold.
            get; set;
        }

        /// <summary>
        /// Commit_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Commit_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Commit_Date")]
        public DateTime? CommitDate
        {
            get; set;
        }

        /// <summary>
        /// Release_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Release_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Release_Date")]
        public DateTime? ReleaseDate
        {
            get; set;
        }

        /// <summary>
        /// Available_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Available_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Available_Date")]
        public DateTime? AvailableDate
        {
            get; set;
        }

        /// <summary>
        /// Effective_Date_For_Exchange_Rate
        /// </summary>
        [Unique.Lib.NPoco.Column("Effective_Date_For_Exchange_Rate")]
        [Unique.Utilities.DTO.Reflection.Column("Effective_Date_For_Exchange_Rate")]
        public DateTime? EffectiveDateForExchangeRate
        {
            // The two exchange-rate dates are independent nullable values, and nothing here
            // requires one to be set when the other is.
            get; set;
        }

        /// <summary>
        /// Exchange_Rate_Applied_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Exchange_Rate_Applied_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Applied_Date")]
        public DateTime? ExchangeRateAppliedDate
        {
            get; set;
        }

        /// <summary>
        /// Bill_To_Default_Account
        /// </summary>
        [Unique.Lib.NPoco.Column("Bill_To_Default_Account")]
        [Unique.Utilities.DTO.Reflection.Column("Bill_To_Default_Account")]
        public bool? BillToDefaultAccount
        {
            // As a nullable bool, this has three states: true, false and null. Code that tests it
            // must handle null, for example by comparing with == true.
            get; set;
        }

        /// <summary>
        /// BillingRunHasErrors
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingRunHasErrors")]
        [Unique.Utilities.DTO.Reflection.Column("BillingRunHasErrors")]
        public Boolean BillingRunHasErrors
        {
            // Unlike BillToDefaultAccount, this is a plain Boolean, so on the object it is always
            // either true or false.
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_1
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_1")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_1")]
        public String BillingRunMisc1
        {
            // This is the first of ten numbered strings, Billing_Run_Misc_1 to
            // Billing_Run_Misc_10, and this class does not interpret their content.
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_2
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_2")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_2")]
        public String BillingRunMisc2
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_3
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_3")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_3")]
        public String BillingRunMisc3
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_4
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_4")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_4")]
        public String BillingRunMisc4
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_5
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_5")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_5")]
        public String BillingRunMisc5
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_6
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_6")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_6")]
        public String BillingRunMisc6
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_7
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_7")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_7")]
        public String BillingRunMisc7
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_8
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_8")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_8")]
        public String BillingRunMisc8
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_9
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_9")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_9")]
        public String BillingRunMisc9
        {
            get; set;
        }

        /// <summary>
        /// Billing_Run_Misc_10
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Run_Misc_10")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Misc_10")]
        public String BillingRunMisc10
        {
            // This is the last of the numbered series. An eleventh slot would need a new property
            // with both Column attributes and matching schema strings.
            get; set;
        }

        /// <summary>
        /// Global_Report_Process_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Global_Report_Process_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Global_Report_Process_Date")]
        public DateTime? GlobalReportProcessDate
        {
            // Nullable, like the other optional dates. The properties follow the same column order
            // as this view's SchemaDef.
            get; set;
        }

        #endregion Properties

        #region Methods

        /// <summary>
        /// Returns a new instance with every property copied from this one.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies fields shallowly. Because every property here is a value
            // type, a nullable value type or an immutable string, changing the copy cannot alter
            // the original.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Methods
    }
}
