/*
 * Represents rows of UserListBySiteAndProfile, which places both Profile_Name and SiteGUID beside
 * the same user columns that UserListByProfile and UserListBySite carry. Its columns are the union
 * of those two classes' columns. No key is declared and no constructor runs, so GUID and every
 * other value comes from a loaded row or a caller. Every setter writes its backing field and then
 * calls the inherited MarkColumnModified with the column's exact name. The user and permission
 * columns are kept identical across all three list classes, so any column change has to be made
 * three times.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Only Column-marked properties are mapped, and there is no PrimaryKey attribute, so this
    /// class has no declared key column.
    /// </summary>
    [Serializable]
    [TableName("UserListBySiteAndProfile")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserListBySiteAndProfile : CairsDBRecord<UserListBySiteAndProfile>
    {
        /// <summary>
        /// Each of the other two list classes carries one of Profile_Name and SiteGUID; a row here
        /// carries both.
        /// </summary>
        private string _Profile_Name;
        [Column("Profile_Name")]
        public string Profile_Name
        {
            get { return _Profile_Name; }
            set { _Profile_Name = value; MarkColumnModified("Profile_Name"); }
        }

        /// <summary>
        /// SiteGUID is nullable, so a row may name a profile but hold no site value.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Never generated here, unlike the certificate records, whose constructors call
        /// Guid.NewGuid().
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a row may have no parent user.
        /// </summary>
        private System.Guid? _ParentUserGUID;
        [Column("ParentUserGUID")]
        public System.Guid? ParentUserGUID
        {
            get { return _ParentUserGUID; }
            set { _ParentUserGUID = value; MarkColumnModified("ParentUserGUID"); }
        }

        /// <summary>
        /// User_Name and the name, email and phone columns below are strings that read null until
        /// set.
        /// </summary>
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

        private System.Guid? _SubscriberManagerGUID;
        [Column("SubscriberManagerGUID")]
        public System.Guid? SubscriberManagerGUID
        {
            get { return _SubscriberManagerGUID; }
            set { _SubscriberManagerGUID = value; MarkColumnModified("SubscriberManagerGUID"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// Both date columns are DateTime? and read null where the row holds none.
        /// </summary>
        private System.DateTime? _Last_Login_Date;
        [Column("Last_Login_Date")]
        public System.DateTime? Last_Login_Date
        {
            get { return _Last_Login_Date; }
            set { _Last_Login_Date = value; MarkColumnModified("Last_Login_Date"); }
        }

        private string _Last_Login_Location;
        [Column("Last_Login_Location")]
        public string Last_Login_Location
        {
            get { return _Last_Login_Location; }
            set { _Last_Login_Location = value; MarkColumnModified("Last_Login_Location"); }
        }

        private System.DateTime? _Last_Password_Change_Date;
        [Column("Last_Password_Change_Date")]
        public System.DateTime? Last_Password_Change_Date
        {
            get { return _Last_Password_Change_Date; }
            set { _Last_Password_Change_Date = value; MarkColumnModified("Last_Password_Change_Date"); }
        }

        /// <summary>
        /// Disabled is a plain bool, and so is New_Unauthorized_User below, so neither has a null
        /// state.
        /// </summary>
        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        private bool _New_Unauthorized_User;
        [Column("New_Unauthorized_User")]
        public bool New_Unauthorized_User
        {
            get { return _New_Unauthorized_User; }
            set { _New_Unauthorized_User = value; MarkColumnModified("New_Unauthorized_User"); }
        }

        /// <summary>
        /// Stored as text, not as a number.
        /// </summary>
        private string _Operator_Number;
        [Column("Operator_Number")]
        public string Operator_Number
        {
            get { return _Operator_Number; }
            set { _Operator_Number = value; MarkColumnModified("Operator_Number"); }
        }

        private string _User_Job_Title;
        [Column("User_Job_Title")]
        public string User_Job_Title
        {
            get { return _User_Job_Title; }
            set { _User_Job_Title = value; MarkColumnModified("User_Job_Title"); }
        }

        /// <summary>
        /// The permission columns from here to the end repeat those of UserCertificate, type for
        /// type.
        /// </summary>
        private bool _Is_System_Administrator;
        [Column("Is_System_Administrator")]
        public bool Is_System_Administrator
        {
            get { return _Is_System_Administrator; }
            set { _Is_System_Administrator = value; MarkColumnModified("Is_System_Administrator"); }
        }

        private bool _Limit_By_Site;
        [Column("Limit_By_Site")]
        public bool Limit_By_Site
        {
            get { return _Limit_By_Site; }
            set { _Limit_By_Site = value; MarkColumnModified("Limit_By_Site"); }
        }

        private bool _Window_Service_Account;
        [Column("Window_Service_Account")]
        public bool Window_Service_Account
        {
            get { return _Window_Service_Account; }
            set { _Window_Service_Account = value; MarkColumnModified("Window_Service_Account"); }
        }

        /// <summary>
        /// A plain byte, 0 until assigned and 255 at most.
        /// </summary>
        private byte _UCE_Notifications;
        [Column("UCE_Notifications")]
        public byte UCE_Notifications
        {
            get { return _UCE_Notifications; }
            set { _UCE_Notifications = value; MarkColumnModified("UCE_Notifications"); }
        }

        /// <summary>
        /// Nullable flags: to a reader, null, false and true are three different values.
        /// </summary>
        private bool? _Exclude_From_Work_Order_Assignments;
        [Column("Exclude_From_Work_Order_Assignments")]
        public bool? Exclude_From_Work_Order_Assignments
        {
            get { return _Exclude_From_Work_Order_Assignments; }
            set { _Exclude_From_Work_Order_Assignments = value; MarkColumnModified("Exclude_From_Work_Order_Assignments"); }
        }

        private bool? _Manage_Global_Reports;
        [Column("Manage_Global_Reports")]
        public bool? Manage_Global_Reports
        {
            get { return _Manage_Global_Reports; }
            set { _Manage_Global_Reports = value; MarkColumnModified("Manage_Global_Reports"); }
        }

        private bool? _Manage_Record_Layouts;
        [Column("Manage_Record_Layouts")]
        public bool? Manage_Record_Layouts
        {
            get { return _Manage_Record_Layouts; }
            set { _Manage_Record_Layouts = value; MarkColumnModified("Manage_Record_Layouts"); }
        }

        /// <summary>
        /// Nullable bytes; test HasValue before reading Value, which throws
        /// InvalidOperationException when the value is null.
        /// </summary>
        private byte? _File_Attachment_Permission;
        [Column("File_Attachment_Permission")]
        public byte? File_Attachment_Permission
        {
            get { return _File_Attachment_Permission; }
            set { _File_Attachment_Permission = value; MarkColumnModified("File_Attachment_Permission"); }
        }

        private byte? _Note_Permission;
        [Column("Note_Permission")]
        public byte? Note_Permission
        {
            get { return _Note_Permission; }
            set { _Note_Permission = value; MarkColumnModified("Note_Permission"); }
        }

        /// <summary>
        /// The final column; as with all the others, assigning it marks it modified even when the
        /// value is the same.
        /// </summary>
        private byte? _Note_Category_Permission;
        [Column("Note_Category_Permission")]
        public byte? Note_Category_Permission
        {
            get { return _Note_Category_Permission; }
            set { _Note_Category_Permission = value; MarkColumnModified("Note_Category_Permission"); }
        }
    }
}
