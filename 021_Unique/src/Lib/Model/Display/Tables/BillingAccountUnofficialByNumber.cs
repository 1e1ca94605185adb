/*
 * Represents one row of BillingAccountUnofficialByNumber: account identity, an item number or name
 * with its type, site and organization names and path, subscriber names, a statement balance,
 * charge permission flags and nullable subscriber, site and organization GUIDs. Each property
 * keeps a private field and, on set, passes its own column name to MarkColumnModified inherited
 * from CairsDBRecord. It matches BillingAccountOfficialByNumber column for column, except that it
 * has Statement_Balance in place of the billing start and end dates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountUnofficialByNumber")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountUnofficialByNumber : CairsDBRecord<BillingAccountUnofficialByNumber>
    {
        /// <summary>
        /// This is non-nullable and no constructor is present, so a new instance holds Guid.Empty
        /// until a value is assigned or loaded.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// This date is nullable, so it stays null rather than becoming DateTime.MinValue when the
        /// column is empty.
        /// </summary>
        private System.DateTime? _Created_Date;
        [Column("Created_Date")]
        public System.DateTime? Created_Date
        {
            get { return _Created_Date; }
            set { _Created_Date = value; MarkColumnModified("Created_Date"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// This is a nullable byte, so null and 0 must be checked separately.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Last and first names are separate string columns, and either may be null, so join them
        /// only after checking both.
        /// </summary>
        private string _Subscriber_Last_Name;
        [Column("Subscriber_Last_Name")]
        public string Subscriber_Last_Name
        {
            get { return _Subscriber_Last_Name; }
            set { _Subscriber_Last_Name = value; MarkColumnModified("Subscriber_Last_Name"); }
        }

        private string _Subscriber_First_Name;
        [Column("Subscriber_First_Name")]
        public string Subscriber_First_Name
        {
            get { return _Subscriber_First_Name; }
            set { _Subscriber_First_Name = value; MarkColumnModified("Subscriber_First_Name"); }
        }

        /// <summary>
        /// This is a nullable decimal, so a missing balance stays null and any arithmetic on it
        /// yields null until null is handled; for example, null + 5 gives null, not 5.
        /// </summary>
        private decimal? _Statement_Balance;
        [Column("Statement_Balance")]
        public decimal? Statement_Balance
        {
            get { return _Statement_Balance; }
            set { _Statement_Balance = value; MarkColumnModified("Statement_Balance"); }
        }

        /// <summary>
        /// The three Allow flags are non-nullable bool and default to false on a new instance.
        /// </summary>
        private bool _Allow_One_Time_Charges;
        [Column("Allow_One_Time_Charges")]
        public bool Allow_One_Time_Charges
        {
            get { return _Allow_One_Time_Charges; }
            set { _Allow_One_Time_Charges = value; MarkColumnModified("Allow_One_Time_Charges"); }
        }

        private bool _Allow_Recurring_Charges;
        [Column("Allow_Recurring_Charges")]
        public bool Allow_Recurring_Charges
        {
            get { return _Allow_Recurring_Charges; }
            set { _Allow_Recurring_Charges = value; MarkColumnModified("Allow_Recurring_Charges"); }
        }

        private bool _Allow_Call_Charges;
        [Column("Allow_Call_Charges")]
        public bool Allow_Call_Charges
        {
            get { return _Allow_Call_Charges; }
            set { _Allow_Call_Charges = value; MarkColumnModified("Allow_Call_Charges"); }
        }

        /// <summary>
        /// A byte, so only 0 to 255 fit; no value is interpreted here.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// All three related GUIDs are nullable, so a row may lack any of them; test for null
        /// rather than Guid.Empty.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// This is named OrganizationGUID, matching BillingAccountOfficialByNumber, not Org_GUID as
        /// in BillingAccountList.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }
    }
}
