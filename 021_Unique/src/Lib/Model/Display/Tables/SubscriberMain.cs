/*
 * Maps the SubscriberMain table. Each object holds one subscriber's key, site and organization
 * links, status flags, names, contact and login data, certificate data, and five spare text and
 * five spare date columns. New instances get a generated GUID key, since the key is not
 * auto-incremented. Each setter stores its value and passes the matching column name to
 * MarkColumnModified. Three static helpers load a row by GUID through FirstOrDefault and turn the
 * nullable Authorized and Disabled columns into plain true or false answers, each helper running
 * its own query.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberMain : CairsDBRecord<SubscriberMain>
    {
        /// <summary>
        /// Runs for every new instance, so a fresh key is set before any other property. Any later
        /// assignment to GUID overwrites this value through the same setter and marks the column
        /// modified again.
        /// </summary>
        public SubscriberMain()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, so a new instance holds Guid.Empty here until assigned, unlike
        /// OrganizationGUID, which may be null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable, so a subscriber may have no organization, and code reading it must handle
        /// null.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Null, false and true are distinct here, but IsAuthorized and IsAllowed read null as
        /// false through GetValueOrDefault.
        /// </summary>
        private bool? _Authorized;
        [Column("Authorized")]
        public bool? Authorized
        {
            get { return _Authorized; }
            set { _Authorized = value; MarkColumnModified("Authorized"); }
        }

        /// <summary>
        /// IsDisabled and IsAllowed read null as not disabled; only an explicit true disables an
        /// existing row.
        /// </summary>
        private bool? _Disabled;
        [Column("Disabled")]
        public bool? Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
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

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        private string _Alt_Sub_Number;
        [Column("Alt_Sub_Number")]
        public string Alt_Sub_Number
        {
            get { return _Alt_Sub_Number; }
            set { _Alt_Sub_Number = value; MarkColumnModified("Alt_Sub_Number"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        private string _Branch;
        [Column("Branch")]
        public string Branch
        {
            get { return _Branch; }
            set { _Branch = value; MarkColumnModified("Branch"); }
        }

        private string _Grade;
        [Column("Grade")]
        public string Grade
        {
            get { return _Grade; }
            set { _Grade = value; MarkColumnModified("Grade"); }
        }

        private string _Rate;
        [Column("Rate")]
        public string Rate
        {
            get { return _Rate; }
            set { _Rate = value; MarkColumnModified("Rate"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Subscriber_Id;
        [Column("Subscriber_Id")]
        public string Subscriber_Id
        {
            get { return _Subscriber_Id; }
            set { _Subscriber_Id = value; MarkColumnModified("Subscriber_Id"); }
        }

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        /// <summary>
        /// Nullable GUID, with no check in this class against any profile row.
        /// </summary>
        private System.Guid? _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid? ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        /// <summary>
        /// No uniqueness or format rule is enforced in this class; any string or null is accepted.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// A plain byte, so a new instance holds 0 here until set; this class gives its values no
        /// meaning.
        /// </summary>
        private byte _Publishing_Option;
        [Column("Publishing_Option")]
        public byte Publishing_Option
        {
            get { return _Publishing_Option; }
            set { _Publishing_Option = value; MarkColumnModified("Publishing_Option"); }
        }

        private string _Key_Word;
        [Column("Key_Word")]
        public string Key_Word
        {
            get { return _Key_Word; }
            set { _Key_Word = value; MarkColumnModified("Key_Word"); }
        }

        /// <summary>
        /// Non-nullable, so a new instance holds DateTime.MinValue until set; nothing here fills it
        /// in automatically.
        /// </summary>
        private System.DateTime _DateAdded;
        [Column("DateAdded")]
        public System.DateTime DateAdded
        {
            get { return _DateAdded; }
            set { _DateAdded = value; MarkColumnModified("DateAdded"); }
        }

        /// <summary>
        /// Nullable byte, unlike Publishing_Option and Account_Type, so an unset value stays null
        /// rather than 0.
        /// </summary>
        private byte? _AddedFrom;
        [Column("AddedFrom")]
        public byte? AddedFrom
        {
            get { return _AddedFrom; }
            set { _AddedFrom = value; MarkColumnModified("AddedFrom"); }
        }

        /// <summary>
        /// Nullable flag that no helper in this class reads.
        /// </summary>
        private bool? _ActiveDirEntry;
        [Column("ActiveDirEntry")]
        public bool? ActiveDirEntry
        {
            get { return _ActiveDirEntry; }
            set { _ActiveDirEntry = value; MarkColumnModified("ActiveDirEntry"); }
        }

        /// <summary>
        /// Nullable GUID; nothing in this class checks which row it refers to.
        /// </summary>
        private System.Guid? _CommandingOfficerGUID;
        [Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID
        {
            get { return _CommandingOfficerGUID; }
            set { _CommandingOfficerGUID = value; MarkColumnModified("CommandingOfficerGUID"); }
        }

        /// <summary>
        /// Non-nullable byte defaulting to 0; its values have no meaning defined here.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Stored and returned exactly as assigned; this class applies no transformation to the
        /// value.
        /// </summary>
        private string _Password;
        [Column("Password")]
        public string Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        /// <summary>
        /// Nullable like Authorized, but no helper here reads it, so callers decide how null is
        /// treated.
        /// </summary>
        private bool? _Password_Reset;
        [Column("Password_Reset")]
        public bool? Password_Reset
        {
            get { return _Password_Reset; }
            set { _Password_Reset = value; MarkColumnModified("Password_Reset"); }
        }

        private string _Comments;
        [Column("Comments")]
        public string Comments
        {
            get { return _Comments; }
            set { _Comments = value; MarkColumnModified("Comments"); }
        }

        /// <summary>
        /// The five Subscriber_Misc columns are generic text slots whose meaning this class does
        /// not define.
        /// </summary>
        private string _Subscriber_Misc_1;
        [Column("Subscriber_Misc_1")]
        public string Subscriber_Misc_1
        {
            get { return _Subscriber_Misc_1; }
            set { _Subscriber_Misc_1 = value; MarkColumnModified("Subscriber_Misc_1"); }
        }

        private string _Subscriber_Misc_2;
        [Column("Subscriber_Misc_2")]
        public string Subscriber_Misc_2
        {
            get { return _Subscriber_Misc_2; }
            set { _Subscriber_Misc_2 = value; MarkColumnModified("Subscriber_Misc_2"); }
        }

        private string _Subscriber_Misc_3;
        [Column("Subscriber_Misc_3")]
        public string Subscriber_Misc_3
        {
            get { return _Subscriber_Misc_3; }
            set { _Subscriber_Misc_3 = value; MarkColumnModified("Subscriber_Misc_3"); }
        }

        private string _Subscriber_Misc_4;
        [Column("Subscriber_Misc_4")]
        public string Subscriber_Misc_4
        {
            get { return _Subscriber_Misc_4; }
            set { _Subscriber_Misc_4 = value; MarkColumnModified("Subscriber_Misc_4"); }
        }

        private string _Subscriber_Misc_5;
        [Column("Subscriber_Misc_5")]
        public string Subscriber_Misc_5
        {
            get { return _Subscriber_Misc_5; }
            set { _Subscriber_Misc_5 = value; MarkColumnModified("Subscriber_Misc_5"); }
        }

        /// <summary>
        /// Plain bool, so unlike Authorized it cannot be null, and a new instance starts false.
        /// </summary>
        private bool _Is_Portal_Administrator;
        [Column("Is_Portal_Administrator")]
        public bool Is_Portal_Administrator
        {
            get { return _Is_Portal_Administrator; }
            set { _Is_Portal_Administrator = value; MarkColumnModified("Is_Portal_Administrator"); }
        }

        /// <summary>
        /// Plain bool that defaults to false on a new instance.
        /// </summary>
        private bool _Portal_Request;
        [Column("Portal_Request")]
        public bool Portal_Request
        {
            get { return _Portal_Request; }
            set { _Portal_Request = value; MarkColumnModified("Portal_Request"); }
        }

        private string _Certificate_User_Name;
        [Column("Certificate_User_Name")]
        public string Certificate_User_Name
        {
            get { return _Certificate_User_Name; }
            set { _Certificate_User_Name = value; MarkColumnModified("Certificate_User_Name"); }
        }

        /// <summary>
        /// Certificate_User_Name, Certificate_Serial_Number and Certificate_EDIPI are kept as
        /// separate strings beside the raw CertificateBytes. Nothing here derives them from the
        /// bytes or keeps them in step.
        /// </summary>
        private string _Certificate_Serial_Number;
        [Column("Certificate_Serial_Number")]
        public string Certificate_Serial_Number
        {
            get { return _Certificate_Serial_Number; }
            set { _Certificate_Serial_Number = value; MarkColumnModified("Certificate_Serial_Number"); }
        }

        private string _Certificate_EDIPI;
        [Column("Certificate_EDIPI")]
        public string Certificate_EDIPI
        {
            get { return _Certificate_EDIPI; }
            set { _Certificate_EDIPI = value; MarkColumnModified("Certificate_EDIPI"); }
        }

        /// <summary>
        /// The setter stores the array reference. Changing the array's elements afterwards does not
        /// go through the setter, so MarkColumnModified is not called for that change.
        /// </summary>
        private byte[] _CertificateBytes;
        [Column("CertificateBytes")]
        public byte[] CertificateBytes
        {
            get { return _CertificateBytes; }
            set { _CertificateBytes = value; MarkColumnModified("CertificateBytes"); }
        }

        /// <summary>
        /// Nullable, so a subscriber with no recorded login can carry null here.
        /// </summary>
        private System.DateTime? _Last_Login_Date;
        [Column("Last_Login_Date")]
        public System.DateTime? Last_Login_Date
        {
            get { return _Last_Login_Date; }
            set { _Last_Login_Date = value; MarkColumnModified("Last_Login_Date"); }
        }

        /// <summary>
        /// Set independently of Last_Login_Date; this class does not update the two together.
        /// </summary>
        private string _Last_Login_Location;
        [Column("Last_Login_Location")]
        public string Last_Login_Location
        {
            get { return _Last_Login_Location; }
            set { _Last_Login_Location = value; MarkColumnModified("Last_Login_Location"); }
        }

        /// <summary>
        /// The five Subscriber_Date columns are nullable generic date slots, each reported under
        /// its own column name when set.
        /// </summary>
        private System.DateTime? _Subscriber_Date_1;
        [Column("Subscriber_Date_1")]
        public System.DateTime? Subscriber_Date_1
        {
            get { return _Subscriber_Date_1; }
            set { _Subscriber_Date_1 = value; MarkColumnModified("Subscriber_Date_1"); }
        }

        private System.DateTime? _Subscriber_Date_2;
        [Column("Subscriber_Date_2")]
        public System.DateTime? Subscriber_Date_2
        {
            get { return _Subscriber_Date_2; }
            set { _Subscriber_Date_2 = value; MarkColumnModified("Subscriber_Date_2"); }
        }

        private System.DateTime? _Subscriber_Date_3;
        [Column("Subscriber_Date_3")]
        public System.DateTime? Subscriber_Date_3
        {
            get { return _Subscriber_Date_3; }
            set { _Subscriber_Date_3 = value; MarkColumnModified("Subscriber_Date_3"); }
        }

        private System.DateTime? _Subscriber_Date_4;
        [Column("Subscriber_Date_4")]
        public System.DateTime? Subscriber_Date_4
        {
            get { return _Subscriber_Date_4; }
            set { _Subscriber_Date_4 = value; MarkColumnModified("Subscriber_Date_4"); }
        }

        private System.DateTime? _Subscriber_Date_5;
        [Column("Subscriber_Date_5")]
        public System.DateTime? Subscriber_Date_5
        {
            get { return _Subscriber_Date_5; }
            set { _Subscriber_Date_5 = value; MarkColumnModified("Subscriber_Date_5"); }
        }

        /// <summary>A subscriber that is not on record is neither authorized nor allowed, and counts as disabled.</summary>
        public static bool IsAuthorized(Guid subscriberGuid)
        {
            // FirstOrDefault with the positional @0 parameter returns null when no row has this
            // GUID. For a found row, Authorized true gives true, while false or null give false.
            SubscriberMain subscriber = FirstOrDefault("WHERE GUID = @0", subscriberGuid);
            return subscriber != null && subscriber.Authorized.GetValueOrDefault();
        }

        public static bool IsDisabled(Guid subscriberGuid)
        {
            // Same lookup as IsAuthorized, but the missing-row case is read the other way, as
            // disabled.
            SubscriberMain subscriber = FirstOrDefault("WHERE GUID = @0", subscriberGuid);
            // Only a found row with Disabled exactly true returns true; for example, a row with
            // Disabled null returns false, and a missing row returns true.
            return subscriber == null || subscriber.Disabled.GetValueOrDefault();
        }

        public static bool IsAllowed(Guid subscriberGuid)
        {
            // Combines both checks in one query. Calling IsAuthorized and then !IsDisabled would
            // load the row twice, once per call.
            SubscriberMain subscriber = FirstOrDefault("WHERE GUID = @0", subscriberGuid);
            // Example: Authorized true with Disabled null gives true; Authorized null with
            // Disabled false gives false; a missing row gives false.
            return subscriber != null && subscriber.Authorized.GetValueOrDefault() && !subscriber.Disabled.GetValueOrDefault();
        }
    }
}
