/*
 * Holds one row of ConfiguredItemByAccount, tying a configured item to a billing account. Each row
 * carries the item's name, type and delete date, the account's number and type, site and
 * organization text and keys, billing start and end dates, a charge type and a customer code. Most
 * columns are nullable, so any of them can be absent on a given row. Each setter writes its field
 * and then passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfiguredItemByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredItemByAccount : CairsDBRecord<ConfiguredItemByAccount>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Item_Type;
        [Column("Item_Type")]
        public string Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// Nullable, so an item with no delete date reads as null; the class treats a past date no
        /// differently from any other.
        /// </summary>
        private System.DateTime? _Item_Delete_Date;
        [Column("Item_Delete_Date")]
        public System.DateTime? Item_Delete_Date
        {
            get { return _Item_Delete_Date; }
            set { _Item_Delete_Date = value; MarkColumnModified("Item_Delete_Date"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// A nullable byte code, 0 to 255 when present; its values are not defined in this class.
        /// </summary>
        private byte? _Account_Type;
        [Column("Account_Type")]
        public byte? Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// A text path, stored and returned unchanged; nothing here splits or validates it.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are both nullable and independent, so a row may
        /// have an open-ended period. No ordering between the two dates is enforced in this class.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        private string _Charge_Type;
        [Column("Charge_Type")]
        public string Charge_Type
        {
            get { return _Charge_Type; }
            set { _Charge_Type = value; MarkColumnModified("Charge_Type"); }
        }

        /// <summary>
        /// This column name ends in 'Guid', unlike the 'GUID' suffix on the other keys, and the
        /// string passed to MarkColumnModified must match it exactly.
        /// </summary>
        private System.Guid? _BillingAccountGuid;
        [Column("BillingAccountGuid")]
        public System.Guid? BillingAccountGuid
        {
            get { return _BillingAccountGuid; }
            set { _BillingAccountGuid = value; MarkColumnModified("BillingAccountGuid"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// A nullable byte kept alongside the Item_Type text; the two are separate columns and this
        /// class does not derive one from the other.
        /// </summary>
        private byte? _ItemTypeValue;
        [Column("ItemTypeValue")]
        public byte? ItemTypeValue
        {
            get { return _ItemTypeValue; }
            set { _ItemTypeValue = value; MarkColumnModified("ItemTypeValue"); }
        }

        /// <summary>
        /// Plain text, kept as assigned with no format check.
        /// </summary>
        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }
    }
}
