/*
 * Maps rows of CiscoAccountingView, a flat record that puts a directory number together with
 * organization, account, site, billing dates, switch, phone and end-user fields. Unlike the keyed
 * tables, it declares no PrimaryKey and no constructor, so GUID holds only what a query or caller
 * puts in it. Every setter still passes its column name to MarkColumnModified, as the other
 * records do.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoAccountingView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAccountingView : CairsDBRecord<CiscoAccountingView>
    {
        /// <summary>
        /// This column is not declared as the primary key here, so no key attribute on this class
        /// points NPoco at it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Free text; the setter does no format or length check.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Nullable, so a database NULL maps to null here.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        /// <summary>
        /// Also nullable and set independently of Billing_Start_Date; nothing here checks that the
        /// end date falls after the start date.
        /// </summary>
        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _Phone_Model;
        [Column("Phone_Model")]
        public string Phone_Model
        {
            get { return _Phone_Model; }
            set { _Phone_Model = value; MarkColumnModified("Phone_Model"); }
        }

        private string _Phone_Template;
        [Column("Phone_Template")]
        public string Phone_Template
        {
            get { return _Phone_Template; }
            set { _Phone_Template = value; MarkColumnModified("Phone_Template"); }
        }

        /// <summary>
        /// Stored as a display string, not as a Guid reference of the kind the keyed tables use.
        /// </summary>
        private string _End_User;
        [Column("End_User")]
        public string End_User
        {
            get { return _End_User; }
            set { _End_User = value; MarkColumnModified("End_User"); }
        }

        /// <summary>
        /// A plain int, unlike the nullable dates, so this property cannot hold null; CiscoButton
        /// and CiscoButtonSwitchView use the same column name.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }
    }
}
