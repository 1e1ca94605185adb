/*
 * Maps rows of UserCertListBySite: a nullable SiteGUID next to a user's GUID, UserName,
 * EmailAddress, SerialNumber, EDIPI, CertificateBytes, status and notification bytes, manager
 * GUIDs, last-login details, and flag and permission columns. Apart from SiteGUID, its columns and
 * types are the same as UserCertListByProfile's. There is no primary key attribute and no
 * constructor, so values come only from NPoco's mapping or from the caller. Every setter stores
 * its value and then reports the Column attribute's name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserCertListBySite")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserCertListBySite : CairsDBRecord<UserCertListBySite>
    {
        /// <summary>
        /// SiteGUID is Guid?, so a row can carry no site at all; the non-nullable GUID below
        /// cannot, and falls back to Guid.Empty.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// A non-nullable Guid that reads Guid.Empty until it is set.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _UserName;
        [Column("UserName")]
        public string UserName
        {
            get { return _UserName; }
            set { _UserName = value; MarkColumnModified("UserName"); }
        }

        private string _EmailAddress;
        [Column("EmailAddress")]
        public string EmailAddress
        {
            get { return _EmailAddress; }
            set { _EmailAddress = value; MarkColumnModified("EmailAddress"); }
        }

        /// <summary>
        /// SerialNumber and EDIPI are strings, which keeps any leading zeros and leaves format
        /// checks to callers.
        /// </summary>
        private string _SerialNumber;
        [Column("SerialNumber")]
        public string SerialNumber
        {
            get { return _SerialNumber; }
            set { _SerialNumber = value; MarkColumnModified("SerialNumber"); }
        }

        private string _EDIPI;
        [Column("EDIPI")]
        public string EDIPI
        {
            get { return _EDIPI; }
            set { _EDIPI = value; MarkColumnModified("EDIPI"); }
        }

        /// <summary>
        /// Only the array reference is stored, so in-place edits to its bytes do not pass through
        /// the setter and are not marked modified.
        /// </summary>
        private byte[] _CertificateBytes;
        [Column("CertificateBytes")]
        public byte[] CertificateBytes
        {
            get { return _CertificateBytes; }
            set { _CertificateBytes = value; MarkColumnModified("CertificateBytes"); }
        }

        /// <summary>
        /// User_Status is a byte from 0 to 255, defaulting to 0; its codes are not interpreted
        /// here.
        /// </summary>
        private byte _User_Status;
        [Column("User_Status")]
        public byte User_Status
        {
            get { return _User_Status; }
            set { _User_Status = value; MarkColumnModified("User_Status"); }
        }

        /// <summary>
        /// The two manager GUIDs are nullable, which keeps an absent value as null rather than
        /// Guid.Empty.
        /// </summary>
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
        /// Nullable, so null means the column held no date, and DateTime.MinValue is never used in
        /// its place.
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

        /// <summary>
        /// These three flags are non-nullable bool, so an unset value and an explicit false look
        /// the same.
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
        /// A byte from 0 to 255 that defaults to 0 when unset.
        /// </summary>
        private byte _UCE_Notifications;
        [Column("UCE_Notifications")]
        public byte UCE_Notifications
        {
            get { return _UCE_Notifications; }
            set { _UCE_Notifications = value; MarkColumnModified("UCE_Notifications"); }
        }

        /// <summary>
        /// bool? columns start here, and each can be true, false or null, so callers must choose
        /// how to treat null.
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
        /// Three nullable permission bytes follow; each is either null or 0 to 255, and this class
        /// leaves their meaning to its callers.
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

        private byte? _Note_Category_Permission;
        [Column("Note_Category_Permission")]
        public byte? Note_Category_Permission
        {
            get { return _Note_Category_Permission; }
            set { _Note_Category_Permission = value; MarkColumnModified("Note_Category_Permission"); }
        }
    }
}
