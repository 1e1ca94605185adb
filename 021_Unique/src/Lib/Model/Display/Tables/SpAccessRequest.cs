/*
 * Maps one row of the SpAccessRequest table onto a serializable object with one typed property per
 * column. Each setter stores the value and then passes that column's name to MarkColumnModified,
 * inherited from CairsDBRecord, so the base record sees every assignment, including one that
 * repeats the current value. The class declares no constructor or primary-key attribute, and it
 * assigns no starting values to its fields.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to members marked with Column, so a property added without
    /// that attribute is left out of reads and writes.
    /// </summary>
    [Serializable]
    [TableName("SpAccessRequest")]
    [ExplicitColumns]
    [DisplayModel]
    public class SpAccessRequest : CairsDBRecord<SpAccessRequest>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The name passed to MarkColumnModified matches the Column attribute, so a renamed
            // column needs both strings changed together.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable, unlike SiteGUID, so reading it needs a HasValue check first.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Nullable, so there are three states; a test such as Authorized == true treats null the
        /// same as false.
        /// </summary>
        private bool? _Authorized;
        [Column("Authorized")]
        public bool? Authorized
        {
            get { return _Authorized; }
            set { _Authorized = value; MarkColumnModified("Authorized"); }
        }

        /// <summary>
        /// Holds 0 to 255. An int must be cast to assign it, and an unchecked cast keeps only the
        /// low eight bits, so 300 becomes 44.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Non-nullable, so an instance whose date is never set holds DateTime.MinValue, not null.
        /// </summary>
        private System.DateTime _Date_Added;
        [Column("Date_Added")]
        public System.DateTime Date_Added
        {
            get { return _Date_Added; }
            set { _Date_Added = value; MarkColumnModified("Date_Added"); }
        }

        private bool _Is_Portal_Administrator;
        [Column("Is_Portal_Administrator")]
        public bool Is_Portal_Administrator
        {
            get { return _Is_Portal_Administrator; }
            set { _Is_Portal_Administrator = value; MarkColumnModified("Is_Portal_Administrator"); }
        }

        private string _Certificate_User_Name;
        [Column("Certificate_User_Name")]
        public string Certificate_User_Name
        {
            get { return _Certificate_User_Name; }
            set { _Certificate_User_Name = value; MarkColumnModified("Certificate_User_Name"); }
        }

        private string _Certificate_EDIPI;
        [Column("Certificate_EDIPI")]
        public string Certificate_EDIPI
        {
            get { return _Certificate_EDIPI; }
            set { _Certificate_EDIPI = value; MarkColumnModified("Certificate_EDIPI"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }
    }
}
