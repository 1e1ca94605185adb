/*
 * Maps rows of the DynamicBillingImportedCalls table to objects, one per imported call record,
 * with columns for the call itself, its cost, and several Guid references. Every setter stores its
 * value and then passes the column name to MarkColumnModified. No constructor is declared and no
 * primary key attribute is given, so any identity for a row is left to the caller and the database
 * rather than assigned here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The mapped table name is plural while the class name is singular, so queries written by hand
    /// need the table name from this attribute. Without a PrimaryKey attribute, this class names no
    /// key column of its own.
    /// </summary>
    [Serializable]
    [TableName("DynamicBillingImportedCalls")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingImportedCall : CairsDBRecord<DynamicBillingImportedCall>
    {
        /// <summary>
        /// Non-nullable DateTime, so an unassigned instance reads DateTime.MinValue rather than
        /// null.
        /// </summary>
        private System.DateTime _Call_Date_and_Time;
        [Column("Call_Date_and_Time")]
        public System.DateTime Call_Date_and_Time
        {
            get { return _Call_Date_and_Time; }
            set { _Call_Date_and_Time = value; MarkColumnModified("Call_Date_and_Time"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// Non-nullable decimal: every row carries a cost, and a new object reads 0 until it is
        /// set.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// Nullable, unlike Cost, so a call without this amount is stored as null rather than 0.
        /// </summary>
        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        /// <summary>
        /// long? gives room beyond int's range and allows null when no duration was recorded.
        /// </summary>
        private long? _Duration_In_Seconds;
        [Column("Duration_In_Seconds")]
        public long? Duration_In_Seconds
        {
            get { return _Duration_In_Seconds; }
            set { _Duration_In_Seconds = value; MarkColumnModified("Duration_In_Seconds"); }
        }

        /// <summary>
        /// A plain bool, whereas DynamicBillingSubtotal declares its Is_Mission_Funded as bool?.
        /// Values copied from there need their null case handled.
        /// </summary>
        private bool _Is_Mission_Funded;
        [Column("Is_Mission_Funded")]
        public bool Is_Mission_Funded
        {
            get { return _Is_Mission_Funded; }
            set { _Is_Mission_Funded = value; MarkColumnModified("Is_Mission_Funded"); }
        }

        private string _Type_Of_Service_ID;
        [Column("Type_Of_Service_ID")]
        public string Type_Of_Service_ID
        {
            get { return _Type_Of_Service_ID; }
            set { _Type_Of_Service_ID = value; MarkColumnModified("Type_Of_Service_ID"); }
        }

        /// <summary>
        /// BillingRunGUID and BillingPeriodGUID are non-nullable, so each row needs both. The Guid
        /// fields that follow are nullable and may be absent.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        /// <summary>
        /// Nullable Guid references. A null value means no link was stored, and the class does not
        /// check that any non-null value matches an existing record.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }
    }
}
