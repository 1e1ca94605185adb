/*
 * Maps a CustomerCodeAccountHistory row. It holds customer code, name, contact number, email
 * address, site name and site key, account number, organization name and path, and optional
 * billing start and end dates. There is no PrimaryKey attribute and no constructor, so unlike the
 * keyed classes a new instance does not get a generated GUID. Each setter stores its value and
 * reports its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns, only the members tagged Column below are mapped.
    /// </summary>
    [Serializable]
    [TableName("CustomerCodeAccountHistory")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeAccountHistory : CairsDBRecord<CustomerCodeAccountHistory>
    {
        /// <summary>
        /// Defaults to Guid.Empty until assigned, as nothing here generates it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Customer_Name;
        [Column("Customer_Name")]
        public string Customer_Name
        {
            get { return _Customer_Name; }
            set { _Customer_Name = value; MarkColumnModified("Customer_Name"); }
        }

        private string _Primary_Contact_Number;
        [Column("Primary_Contact_Number")]
        public string Primary_Contact_Number
        {
            get { return _Primary_Contact_Number; }
            set { _Primary_Contact_Number = value; MarkColumnModified("Primary_Contact_Number"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Site holds a text value and SiteGUID holds a nullable key. These are separate columns,
        /// and nothing keeps them in step.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Account_Number is text, so leading zeros or letters are kept as given.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Organization_Path is a plain string, and its format is not parsed here.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Nullable dates, where null means no date is stored. No ordering between start and end is
        /// enforced.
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
    }
}
