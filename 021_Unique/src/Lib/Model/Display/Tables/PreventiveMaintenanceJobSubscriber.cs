/*
 * Maps rows of the PreventiveMaintenanceJobSubscribers table: a job key plus a wide set of person
 * and account fields. These cover names, contact details, certificate data, login history, flags
 * and five free-text columns. Each setter stores its value and passes the column name to
 * MarkColumnModified. No PrimaryKey attribute or constructor appears, so GUID keeps its default
 * until assigned. The class holds no logic linking its fields, so for example Disabled and
 * Authorized can be set in any combination.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobSubscribers")]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobSubscriber : CairsDBRecord<PreventiveMaintenanceJobSubscriber>
    {
        /// <summary>
        /// Not declared as a primary key here, so this class itself does nothing to keep GUID
        /// values distinct between rows.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PreventiveMaintenanceJobGUID;
        [Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID
        {
            get { return _PreventiveMaintenanceJobGUID; }
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        /// <summary>
        /// Site and Organization_Name are held as text names, not as keys.
        /// </summary>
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

        private string _Profile_Name;
        [Column("Profile_Name")]
        public string Profile_Name
        {
            get { return _Profile_Name; }
            set { _Profile_Name = value; MarkColumnModified("Profile_Name"); }
        }

        private string _Commanding_Officer;
        [Column("Commanding_Officer")]
        public string Commanding_Officer
        {
            get { return _Commanding_Officer; }
            set { _Commanding_Officer = value; MarkColumnModified("Commanding_Officer"); }
        }

        /// <summary>
        /// Byte code from 0 to 255; a new instance reads 0 until assigned.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Nullable bool, so it has three states: true, false and null. Callers must decide how to
        /// treat null rather than assume it means false.
        /// </summary>
        private bool? _ActiveDirEntry;
        [Column("ActiveDirEntry")]
        public bool? ActiveDirEntry
        {
            get { return _ActiveDirEntry; }
            set { _ActiveDirEntry = value; MarkColumnModified("ActiveDirEntry"); }
        }

        /// <summary>
        /// Nullable byte, so it holds null or a value from 0 to 255.
        /// </summary>
        private byte? _AddedFrom;
        [Column("AddedFrom")]
        public byte? AddedFrom
        {
            get { return _AddedFrom; }
            set { _AddedFrom = value; MarkColumnModified("AddedFrom"); }
        }

        /// <summary>
        /// Stored as text and set independently of Contact_Phone_Number.
        /// </summary>
        private string _Alt_Sub_Number;
        [Column("Alt_Sub_Number")]
        public string Alt_Sub_Number
        {
            get { return _Alt_Sub_Number; }
            set { _Alt_Sub_Number = value; MarkColumnModified("Alt_Sub_Number"); }
        }

        /// <summary>
        /// Authorized and Disabled are separate nullable bools set independently, and the class
        /// lets any mix of true, false and null stand together.
        /// </summary>
        private bool? _Authorized;
        [Column("Authorized")]
        public bool? Authorized
        {
            get { return _Authorized; }
            set { _Authorized = value; MarkColumnModified("Authorized"); }
        }

        private string _Branch;
        [Column("Branch")]
        public string Branch
        {
            get { return _Branch; }
            set { _Branch = value; MarkColumnModified("Branch"); }
        }

        /// <summary>
        /// The getter and setter pass the array reference straight through. Changing elements in
        /// place, such as CertificateBytes[0] = 1, never runs the setter and so never calls
        /// MarkColumnModified; assign a new array to flag the column.
        /// </summary>
        private byte[] _CertificateBytes;
        [Column("CertificateBytes")]
        public byte[] CertificateBytes
        {
            get { return _CertificateBytes; }
            set { _CertificateBytes = value; MarkColumnModified("CertificateBytes"); }
        }

        /// <summary>
        /// Certificate_EDIPI, Certificate_Serial_Number and Certificate_User_Name are separate
        /// strings. Nothing here derives them from CertificateBytes or checks them against it.
        /// </summary>
        private string _Certificate_EDIPI;
        [Column("Certificate_EDIPI")]
        public string Certificate_EDIPI
        {
            get { return _Certificate_EDIPI; }
            set { _Certificate_EDIPI = value; MarkColumnModified("Certificate_EDIPI"); }
        }

        private string _Certificate_Serial_Number;
        [Column("Certificate_Serial_Number")]
        public string Certificate_Serial_Number
        {
            get { return _Certificate_Serial_Number; }
            set { _Certificate_Serial_Number = value; MarkColumnModified("Certificate_Serial_Number"); }
        }

        private string _Certificate_User_Name;
        [Column("Certificate_User_Name")]
        public string Certificate_User_Name
        {
            get { return _Certificate_User_Name; }
            set { _Certificate_User_Name = value; MarkColumnModified("Certificate_User_Name"); }
        }

        private string _Comments;
        [Column("Comments")]
        public string Comments
        {
            get { return _Comments; }
            set { _Comments = value; MarkColumnModified("Comments"); }
        }

        /// <summary>
        /// Text, so separators and leading zeros in a phone number are kept as entered.
        /// </summary>
        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        /// <summary>
        /// Non-nullable, unlike Last_Login_Date, so an unset value reads DateTime.MinValue.
        /// </summary>
        private System.DateTime _DateAdded;
        [Column("DateAdded")]
        public System.DateTime DateAdded
        {
            get { return _DateAdded; }
            set { _DateAdded = value; MarkColumnModified("DateAdded"); }
        }

        private bool? _Disabled;
        [Column("Disabled")]
        public bool? Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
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
        /// First_Name, Middle_Name and Last_Name are separate strings that may each be null.
        /// Building a display name from them is left to callers.
        /// </summary>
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

        private string _Grade;
        [Column("Grade")]
        public string Grade
        {
            get { return _Grade; }
            set { _Grade = value; MarkColumnModified("Grade"); }
        }

        /// <summary>
        /// Plain bool, so it is false until set and never null, unlike nullable flags such as
        /// Password_Reset.
        /// </summary>
        private bool _Is_Portal_Administrator;
        [Column("Is_Portal_Administrator")]
        public bool Is_Portal_Administrator
        {
            get { return _Is_Portal_Administrator; }
            set { _Is_Portal_Administrator = value; MarkColumnModified("Is_Portal_Administrator"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        /// <summary>
        /// Nullable, so an unset login time stays null and is kept distinct from any date.
        /// </summary>
        private System.DateTime? _Last_Login_Date;
        [Column("Last_Login_Date")]
        public System.DateTime? Last_Login_Date
        {
            get { return _Last_Login_Date; }
            set { _Last_Login_Date = value; MarkColumnModified("Last_Login_Date"); }
        }

        /// <summary>
        /// Text set independently of Last_Login_Date, so the two can disagree.
        /// </summary>
        private string _Last_Login_Location;
        [Column("Last_Login_Location")]
        public string Last_Login_Location
        {
            get { return _Last_Login_Location; }
            set { _Last_Login_Location = value; MarkColumnModified("Last_Login_Location"); }
        }

        /// <summary>
        /// Nullable bool with three states, in which null is not the same as false.
        /// </summary>
        private bool? _Password_Reset;
        [Column("Password_Reset")]
        public bool? Password_Reset
        {
            get { return _Password_Reset; }
            set { _Password_Reset = value; MarkColumnModified("Password_Reset"); }
        }

        /// <summary>
        /// Plain bool like Is_Portal_Administrator, false until assigned.
        /// </summary>
        private bool _Portal_Request;
        [Column("Portal_Request")]
        public bool Portal_Request
        {
            get { return _Portal_Request; }
            set { _Portal_Request = value; MarkColumnModified("Portal_Request"); }
        }

        /// <summary>
        /// Byte code from 0 to 255 that reads 0 until assigned. Its meaning is not defined in this
        /// class.
        /// </summary>
        private byte _Publishing_Option;
        [Column("Publishing_Option")]
        public byte Publishing_Option
        {
            get { return _Publishing_Option; }
            set { _Publishing_Option = value; MarkColumnModified("Publishing_Option"); }
        }

        /// <summary>
        /// Rank, Rate and Grade are three independent strings; this class does not relate one to
        /// another.
        /// </summary>
        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        private string _Rate;
        [Column("Rate")]
        public string Rate
        {
            get { return _Rate; }
            set { _Rate = value; MarkColumnModified("Rate"); }
        }

        /// <summary>
        /// First of five free-text columns, Subscriber_Misc_1 through Subscriber_Misc_5, each using
        /// the same store-then-flag setter pattern.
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
        /// Plain string with no uniqueness or format check in this class, so a null or empty value
        /// is accepted.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }
    }
}
