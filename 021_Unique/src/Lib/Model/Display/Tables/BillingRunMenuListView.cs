/*
 * Maps one row of BillingRunMenuListView, a flat listing of a billing run. The row gives the run's
 * GUID, creation date and type, the billed period, the fiscal year name, invoice number and vendor
 * name, and nullable completion, commit, release, available and exchange-rate dates. It also holds
 * a default-account flag, an error flag, ten free-text Misc columns and a global report process
 * date. No PrimaryKey is declared. Every setter writes the backing field and then passes the name
 * in its Column attribute to MarkColumnModified, so renaming a column means changing both strings
 * together.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRunMenuListView")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunMenuListView : CairsDBRecord<BillingRunMenuListView>
    {
        /// <summary>
        /// No constructor fills GUID here, unlike BillingRunEmail, so it holds only what a caller
        /// or loaded data assigns.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The field is written before MarkColumnModified runs, so the new value is already in
            // place when the column is marked.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Creation_Date, Billing_Start_Date and Billing_End_Date are non-nullable DateTime; an
        /// instance on which they are never set holds DateTime.MinValue rather than null.
        /// </summary>
        private System.DateTime _Creation_Date;
        [Column("Creation_Date")]
        public System.DateTime Creation_Date
        {
            get { return _Creation_Date; }
            set { _Creation_Date = value; MarkColumnModified("Creation_Date"); }
        }

        /// <summary>
        /// Billing_Run_Type is kept as a string rather than an enum, so any text in the column is
        /// stored as given, with no check against a fixed set.
        /// </summary>
        private string _Billing_Run_Type;
        [Column("Billing_Run_Type")]
        public string Billing_Run_Type
        {
            get { return _Billing_Run_Type; }
            set { _Billing_Run_Type = value; MarkColumnModified("Billing_Run_Type"); }
        }

        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// Fiscal_Year_Name, Invoice_Number and Vendor_Name are display strings held as-is; none of
        /// their setters trims or validates them or checks them for null.
        /// </summary>
        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        /// <summary>
        /// Completion_Date, Commit_Date, Release_Date and Available_Date are nullable, so null
        /// means no date is stored for that step, and readers must check HasValue before using
        /// Value.
        /// </summary>
        private System.DateTime? _Completion_Date;
        [Column("Completion_Date")]
        public System.DateTime? Completion_Date
        {
            get { return _Completion_Date; }
            set { _Completion_Date = value; MarkColumnModified("Completion_Date"); }
        }

        private System.DateTime? _Commit_Date;
        [Column("Commit_Date")]
        public System.DateTime? Commit_Date
        {
            get { return _Commit_Date; }
            set { _Commit_Date = value; MarkColumnModified("Commit_Date"); }
        }

        private System.DateTime? _Release_Date;
        [Column("Release_Date")]
        public System.DateTime? Release_Date
        {
            get { return _Release_Date; }
            set { _Release_Date = value; MarkColumnModified("Release_Date"); }
        }

        private System.DateTime? _Available_Date;
        [Column("Available_Date")]
        public System.DateTime? Available_Date
        {
            get { return _Available_Date; }
            set { _Available_Date = value; MarkColumnModified("Available_Date"); }
        }

        /// <summary>
        /// The two exchange-rate dates are separate columns, so Effective_Date_For_Exchange_Rate
        /// and Exchange_Rate_Applied_Date can differ, and either can be null on its own.
        /// </summary>
        private System.DateTime? _Effective_Date_For_Exchange_Rate;
        [Column("Effective_Date_For_Exchange_Rate")]
        public System.DateTime? Effective_Date_For_Exchange_Rate
        {
            get { return _Effective_Date_For_Exchange_Rate; }
            set { _Effective_Date_For_Exchange_Rate = value; MarkColumnModified("Effective_Date_For_Exchange_Rate"); }
        }

        private System.DateTime? _Exchange_Rate_Applied_Date;
        [Column("Exchange_Rate_Applied_Date")]
        public System.DateTime? Exchange_Rate_Applied_Date
        {
            get { return _Exchange_Rate_Applied_Date; }
            set { _Exchange_Rate_Applied_Date = value; MarkColumnModified("Exchange_Rate_Applied_Date"); }
        }

        /// <summary>
        /// A nullable bool has three states: true, false and null. A test such as
        /// Bill_To_Default_Account == true treats null the same as false.
        /// </summary>
        private bool? _Bill_To_Default_Account;
        [Column("Bill_To_Default_Account")]
        public bool? Bill_To_Default_Account
        {
            get { return _Bill_To_Default_Account; }
            set { _Bill_To_Default_Account = value; MarkColumnModified("Bill_To_Default_Account"); }
        }

        /// <summary>
        /// BillingRunHasErrors, by contrast, is a plain bool and is false on a new instance until
        /// set.
        /// </summary>
        private bool _BillingRunHasErrors;
        [Column("BillingRunHasErrors")]
        public bool BillingRunHasErrors
        {
            get { return _BillingRunHasErrors; }
            set { _BillingRunHasErrors = value; MarkColumnModified("BillingRunHasErrors"); }
        }

        /// <summary>
        /// Billing_Run_Misc_1 to Billing_Run_Misc_10 are ten parallel string columns with identical
        /// setters. Each setter passes its own column name to MarkColumnModified, so a copied
        /// setter that kept the wrong name would mark a different column.
        /// </summary>
        private string _Billing_Run_Misc_1;
        [Column("Billing_Run_Misc_1")]
        public string Billing_Run_Misc_1
        {
            get { return _Billing_Run_Misc_1; }
            set { _Billing_Run_Misc_1 = value; MarkColumnModified("Billing_Run_Misc_1"); }
        }

        private string _Billing_Run_Misc_2;
        [Column("Billing_Run_Misc_2")]
        public string Billing_Run_Misc_2
        {
            get { return _Billing_Run_Misc_2; }
            set { _Billing_Run_Misc_2 = value; MarkColumnModified("Billing_Run_Misc_2"); }
        }

        private string _Billing_Run_Misc_3;
        [Column("Billing_Run_Misc_3")]
        public string Billing_Run_Misc_3
        {
            get { return _Billing_Run_Misc_3; }
            set { _Billing_Run_Misc_3 = value; MarkColumnModified("Billing_Run_Misc_3"); }
        }

        private string _Billing_Run_Misc_4;
        [Column("Billing_Run_Misc_4")]
        public string Billing_Run_Misc_4
        {
            get { return _Billing_Run_Misc_4; }
            set { _Billing_Run_Misc_4 = value; MarkColumnModified("Billing_Run_Misc_4"); }
        }

        private string _Billing_Run_Misc_5;
        [Column("Billing_Run_Misc_5")]
        public string Billing_Run_Misc_5
        {
            get { return _Billing_Run_Misc_5; }
            set { _Billing_Run_Misc_5 = value; MarkColumnModified("Billing_Run_Misc_5"); }
        }

        private string _Billing_Run_Misc_6;
        [Column("Billing_Run_Misc_6")]
        public string Billing_Run_Misc_6
        {
            get { return _Billing_Run_Misc_6; }
            set { _Billing_Run_Misc_6 = value; MarkColumnModified("Billing_Run_Misc_6"); }
        }

        private string _Billing_Run_Misc_7;
        [Column("Billing_Run_Misc_7")]
        public string Billing_Run_Misc_7
        {
            get { return _Billing_Run_Misc_7; }
            set { _Billing_Run_Misc_7 = value; MarkColumnModified("Billing_Run_Misc_7"); }
        }

        private string _Billing_Run_Misc_8;
        [Column("Billing_Run_Misc_8")]
        public string Billing_Run_Misc_8
        {
            get { return _Billing_Run_Misc_8; }
            set { _Billing_Run_Misc_8 = value; MarkColumnModified("Billing_Run_Misc_8"); }
        }

        private string _Billing_Run_Misc_9;
        [Column("Billing_Run_Misc_9")]
        public string Billing_Run_Misc_9
        {
            get { return _Billing_Run_Misc_9; }
            set { _Billing_Run_Misc_9 = value; MarkColumnModified("Billing_Run_Misc_9"); }
        }

        private string _Billing_Run_Misc_10;
        [Column("Billing_Run_Misc_10")]
        public string Billing_Run_Misc_10
        {
            get { return _Billing_Run_Misc_10; }
            set { _Billing_Run_Misc_10 = value; MarkColumnModified("Billing_Run_Misc_10"); }
        }

        /// <summary>
        /// Nullable like the other process-related dates, so null means no global report process
        /// date is stored.
        /// </summary>
        private System.DateTime? _Global_Report_Process_Date;
        [Column("Global_Report_Process_Date")]
        public System.DateTime? Global_Report_Process_Date
        {
            get { return _Global_Report_Process_Date; }
            set { _Global_Report_Process_Date = value; MarkColumnModified("Global_Report_Process_Date"); }
        }
    }
}
