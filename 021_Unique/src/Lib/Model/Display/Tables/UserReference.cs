/*
 * Maps a UserReference row that holds a user's email address, password and salt strings, login and
 * lockout tracking, contact details and a comment. Each setter stores the value and passes its
 * column name to MarkColumnModified, and the constructor assigns a new GUID key through that
 * setter. When unset, the non-nullable fields fall back to defaults: Creation_Date to
 * DateTime.MinValue, Is_Locked_Out to false and Failed_Password_Attempt_Count to 0. The nullable
 * dates and PublicOrganizationGUID use null to mean no value. No method here hashes, compares or
 * validates anything, so the class only carries column values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserReference")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserReference : CairsDBRecord<UserReference>
    {
        public UserReference()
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

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        /// <summary>
        /// Password and RandomSaltValue are stored exactly as given. This class neither produces
        /// nor checks them, and setting one does not touch the other.
        /// </summary>
        private string _Password;
        [Column("Password")]
        public string Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private string _RandomSaltValue;
        [Column("RandomSaltValue")]
        public string RandomSaltValue
        {
            get { return _RandomSaltValue; }
            set { _RandomSaltValue = value; MarkColumnModified("RandomSaltValue"); }
        }

        /// <summary>
        /// The flag reads false until it is set, so a newly constructed record counts as not
        /// validated.
        /// </summary>
        private bool _Is_Email_Address_Validated;
        [Column("Is_Email_Address_Validated")]
        public bool Is_Email_Address_Validated
        {
            get { return _Is_Email_Address_Validated; }
            set { _Is_Email_Address_Validated = value; MarkColumnModified("Is_Email_Address_Validated"); }
        }

        /// <summary>
        /// This date and the next two nullable dates stay null until assigned. Null therefore reads
        /// as never recorded rather than as a default date.
        /// </summary>
        private System.DateTime? _Last_Activity_Date;
        [Column("Last_Activity_Date")]
        public System.DateTime? Last_Activity_Date
        {
            get { return _Last_Activity_Date; }
            set { _Last_Activity_Date = value; MarkColumnModified("Last_Activity_Date"); }
        }

        private System.DateTime? _Last_Login_Date;
        [Column("Last_Login_Date")]
        public System.DateTime? Last_Login_Date
        {
            get { return _Last_Login_Date; }
            set { _Last_Login_Date = value; MarkColumnModified("Last_Login_Date"); }
        }

        private System.DateTime? _Last_Password_Change_Date;
        [Column("Last_Password_Change_Date")]
        public System.DateTime? Last_Password_Change_Date
        {
            get { return _Last_Password_Change_Date; }
            set { _Last_Password_Change_Date = value; MarkColumnModified("Last_Password_Change_Date"); }
        }

        private string _Last_Login_Location;
        [Column("Last_Login_Location")]
        public string Last_Login_Location
        {
            get { return _Last_Login_Location; }
            set { _Last_Login_Location = value; MarkColumnModified("Last_Login_Location"); }
        }

        /// <summary>
        /// Creation_Date is not nullable and the constructor does not set it, so a new record holds
        /// DateTime.MinValue here until a caller assigns it.
        /// </summary>
        private System.DateTime _Creation_Date;
        [Column("Creation_Date")]
        public System.DateTime Creation_Date
        {
            get { return _Creation_Date; }
            set { _Creation_Date = value; MarkColumnModified("Creation_Date"); }
        }

        /// <summary>
        /// Is_Locked_Out and Last_Locked_Out_Date are separate columns. Setting the flag does not
        /// stamp the date, and setting the date does not change the flag.
        /// </summary>
        private bool _Is_Locked_Out;
        [Column("Is_Locked_Out")]
        public bool Is_Locked_Out
        {
            get { return _Is_Locked_Out; }
            set { _Is_Locked_Out = value; MarkColumnModified("Is_Locked_Out"); }
        }

        private System.DateTime? _Last_Locked_Out_Date;
        [Column("Last_Locked_Out_Date")]
        public System.DateTime? Last_Locked_Out_Date
        {
            get { return _Last_Locked_Out_Date; }
            set { _Last_Locked_Out_Date = value; MarkColumnModified("Last_Locked_Out_Date"); }
        }

        /// <summary>
        /// The count and Failed_Password_Attempt_Window_Start are independent fields. For example,
        /// setting the count to 3 leaves the window start unchanged, possibly still null.
        /// </summary>
        private int _Failed_Password_Attempt_Count;
        [Column("Failed_Password_Attempt_Count")]
        public int Failed_Password_Attempt_Count
        {
            get { return _Failed_Password_Attempt_Count; }
            set { _Failed_Password_Attempt_Count = value; MarkColumnModified("Failed_Password_Attempt_Count"); }
        }

        private System.DateTime? _Failed_Password_Attempt_Window_Start;
        [Column("Failed_Password_Attempt_Window_Start")]
        public System.DateTime? Failed_Password_Attempt_Window_Start
        {
            get { return _Failed_Password_Attempt_Window_Start; }
            set { _Failed_Password_Attempt_Window_Start = value; MarkColumnModified("Failed_Password_Attempt_Window_Start"); }
        }

        /// <summary>
        /// The Guid is nullable, so null means no organization is linked, which is distinct from
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _PublicOrganizationGUID;
        [Column("PublicOrganizationGUID")]
        public System.Guid? PublicOrganizationGUID
        {
            get { return _PublicOrganizationGUID; }
            set { _PublicOrganizationGUID = value; MarkColumnModified("PublicOrganizationGUID"); }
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

        private string _Phone_Number;
        [Column("Phone_Number")]
        public string Phone_Number
        {
            get { return _Phone_Number; }
            set { _Phone_Number = value; MarkColumnModified("Phone_Number"); }
        }

        private string _Alt_Phone_Number;
        [Column("Alt_Phone_Number")]
        public string Alt_Phone_Number
        {
            get { return _Alt_Phone_Number; }
            set { _Alt_Phone_Number = value; MarkColumnModified("Alt_Phone_Number"); }
        }

        private string _Fax_Phone_Number;
        [Column("Fax_Phone_Number")]
        public string Fax_Phone_Number
        {
            get { return _Fax_Phone_Number; }
            set { _Fax_Phone_Number = value; MarkColumnModified("Fax_Phone_Number"); }
        }

        /// <summary>
        /// Comment is free text with no length or content check in this class.
        /// </summary>
        private string _Comment;
        [Column("Comment")]
        public string Comment
        {
            get { return _Comment; }
            set { _Comment = value; MarkColumnModified("Comment"); }
        }
    }
}
