/*
 * Maps rows of SubscriberMainView, which carries a subset of SubscriberMain's columns plus Site
 * and Organization name strings beside their GUIDs. It has no PrimaryKey attribute and no
 * constructor, so GUID starts as Guid.Empty and is not generated here. As in the other models,
 * each setter stores the value and reports the column name to MarkColumnModified. ExplicitColumns
 * limits mapping to the attributed properties.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberMainView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberMainView : CairsDBRecord<SubscriberMainView>
    {
        /// <summary>
        /// No Authorized or Disabled columns are mapped here, so status checks have to go through
        /// SubscriberMain's static helpers with a GUID.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Middle_Name;
        [Column("Middle_Name")]
        public string Middle_Name
        {
            get { return _Middle_Name; }
            set { _Middle_Name = value; MarkColumnModified("Middle_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        /// <summary>
        /// Stored as given, with no format check in this class.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Non-nullable byte, as in SubscriberMain; an object built in code without setting it
        /// holds 0.
        /// </summary>
        private byte _Publishing_Option;
        [Column("Publishing_Option")]
        public byte Publishing_Option
        {
            get { return _Publishing_Option; }
            set { _Publishing_Option = value; MarkColumnModified("Publishing_Option"); }
        }

        /// <summary>
        /// Any string or null is accepted; no format rule is applied here.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Nullable, matching SubscriberMain.
        /// </summary>
        private System.Guid? _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid? ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        /// <summary>
        /// Non-nullable, while OrganizationGUID below is nullable. Site and Organization are
        /// separate text columns, and this class does nothing to relate a name to its GUID.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        /// <summary>
        /// Byte with no meaning given here; it holds 0 on a new instance.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Plain bool, false unless set.
        /// </summary>
        private bool _Is_Portal_Administrator;
        [Column("Is_Portal_Administrator")]
        public bool Is_Portal_Administrator
        {
            get { return _Is_Portal_Administrator; }
            set { _Is_Portal_Administrator = value; MarkColumnModified("Is_Portal_Administrator"); }
        }

        /// <summary>
        /// The certificate strings are mapped here, but the raw CertificateBytes column is not.
        /// </summary>
        private string _Certificate_User_Name;
        [Column("Certificate_User_Name")]
        public string Certificate_User_Name
        {
            get { return _Certificate_User_Name; }
            set { _Certificate_User_Name = value; MarkColumnModified("Certificate_User_Name"); }
        }

        private string _Certificate_Serial_Number;
        [Column("Certificate_Serial_Number")]
        public string Certificate_Serial_Number
        {
            get { return _Certificate_Serial_Number; }
            set { _Certificate_Serial_Number = value; MarkColumnModified("Certificate_Serial_Number"); }
        }

        /// <summary>
        /// The Column attribute, property, field and MarkColumnModified string all use the spelling
        /// CertiFicate_EDIPI, which differs from SubscriberMain's Certificate_EDIPI. A rename must
        /// change all four together.
        /// </summary>
        private string _CertiFicate_EDIPI;
        [Column("CertiFicate_EDIPI")]
        public string CertiFicate_EDIPI
        {
            get { return _CertiFicate_EDIPI; }
            set { _CertiFicate_EDIPI = value; MarkColumnModified("CertiFicate_EDIPI"); }
        }
    }
}
