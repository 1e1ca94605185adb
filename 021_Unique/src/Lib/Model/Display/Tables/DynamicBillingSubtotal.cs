/*
 * Maps rows of the DynamicBillingSubtotal table to objects. Each row carries a billing period, a
 * run type, a series of lifecycle dates, grouping text columns and nullable totals. As in the
 * sibling table classes, each property wraps a private field and its setter reports the column
 * name to MarkColumnModified after the assignment. No constructor or primary key attribute is
 * declared, so GUID is not filled in automatically.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// There is no PrimaryKey attribute here, so the mapping names no key column even though GUID
    /// is present.
    /// </summary>
    [Serializable]
    [TableName("DynamicBillingSubtotal")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingSubtotal : CairsDBRecord<DynamicBillingSubtotal>
    {
        /// <summary>
        /// Left unset on construction, unlike DynamicBillingCustomReportMain, so code that creates
        /// these rows has to assign it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Both billing bounds are non-nullable. Nothing here checks that the start date falls on
        /// or before the end date.
        /// </summary>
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

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// A byte, so the value is limited to 0 to 255. Any other value cannot be stored in this
        /// property.
        /// </summary>
        private byte _Billing_Run_Type;
        [Column("Billing_Run_Type")]
        public byte Billing_Run_Type
        {
            get { return _Billing_Run_Type; }
            set { _Billing_Run_Type = value; MarkColumnModified("Billing_Run_Type"); }
        }

        /// <summary>
        /// Creation_Date is the only non-nullable date after the billing bounds.
        /// </summary>
        private System.DateTime _Creation_Date;
        [Column("Creation_Date")]
        public System.DateTime Creation_Date
        {
            get { return _Creation_Date; }
            set { _Creation_Date = value; MarkColumnModified("Creation_Date"); }
        }

        /// <summary>
        /// Completion, commit, release and available dates are nullable, so null marks a step with
        /// no recorded date. The class does not enforce any order among them.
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

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Type_of_Service_ID;
        [Column("Type_of_Service_ID")]
        public string Type_of_Service_ID
        {
            get { return _Type_of_Service_ID; }
            set { _Type_of_Service_ID = value; MarkColumnModified("Type_of_Service_ID"); }
        }

        private string _Billing_Action_Type;
        [Column("Billing_Action_Type")]
        public string Billing_Action_Type
        {
            get { return _Billing_Action_Type; }
            set { _Billing_Action_Type = value; MarkColumnModified("Billing_Action_Type"); }
        }

        private string _Cost_Type;
        [Column("Cost_Type")]
        public string Cost_Type
        {
            get { return _Cost_Type; }
            set { _Cost_Type = value; MarkColumnModified("Cost_Type"); }
        }

        /// <summary>
        /// A bool? here, while DynamicBillingImportedCall uses a plain bool for the same column
        /// name, so null is a third possible state in this table.
        /// </summary>
        private bool? _Is_Mission_Funded;
        [Column("Is_Mission_Funded")]
        public bool? Is_Mission_Funded
        {
            get { return _Is_Mission_Funded; }
            set { _Is_Mission_Funded = value; MarkColumnModified("Is_Mission_Funded"); }
        }

        /// <summary>
        /// Both totals are nullable, so an absent amount reads null rather than 0. Summing them
        /// needs an explicit null case.
        /// </summary>
        private decimal? _Total_Amount;
        [Column("Total_Amount")]
        public decimal? Total_Amount
        {
            get { return _Total_Amount; }
            set { _Total_Amount = value; MarkColumnModified("Total_Amount"); }
        }

        private decimal? _Foreign_Currency_Total_Amount;
        [Column("Foreign_Currency_Total_Amount")]
        public decimal? Foreign_Currency_Total_Amount
        {
            get { return _Foreign_Currency_Total_Amount; }
            set { _Foreign_Currency_Total_Amount = value; MarkColumnModified("Foreign_Currency_Total_Amount"); }
        }
    }
}
