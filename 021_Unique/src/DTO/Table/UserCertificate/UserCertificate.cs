/*
 * Defines the row object for the UserCertificate table, mapped to its columns through both the
 * project's own attributes and NPoco's. Compare.IsMatch checks whether two rows carry equal
 * values, and Query.GetHelper returns a new typed query helper over DTOBasic. The DTO holds user
 * identity fields, certificate bytes, status and permission flags, and its only behavior is a
 * shallow Copy.
 */
using System;
using System.Data.SqlClient;

using Unique.CoreBase;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.CoreBase.DTO;




using Unique.Utilities.DTO.Reflection;


using Unique.Utilities.DTO;
using Unique.Utilities;




namespace Unique.DTO.Table.UserCertificate
{
    /// <summary>
    /// Status:Basic 
    /// Basic DTO of table [UserCertificate]
    /// </summary>
    [Serializable]
    [TableOrView("UserCertificate")]
    [NPoco.TableName("UserCertificate")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,GUIDField
    {

        /// <summary>
        /// NPoco.ExplicitColumns restricts mapping to properties marked NPoco.Column, and GUID is
        /// the key for NPoco and for the project's PrimaryKey attribute. Each column name appears
        /// in two attributes per property, and both must be kept equal.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
    
        [Column("UserName")]
        [NPoco.Column("UserName")]
        public string UserName
        {
            get;
            set;
        }
    
        [Column("EmailAddress")]
        [NPoco.Column("EmailAddress")]
        public string EmailAddress
        {
            get;
            set;
        }
    
        [Column("SerialNumber")]
        [NPoco.Column("SerialNumber")]
        public string SerialNumber
        {
            get;
            set;
        }
    
        [Column("EDIPI")]
        [NPoco.Column("EDIPI")]
        public string EDIPI
        {
            get;
            set;
        }
    
        /// <summary>
        /// This is an array, so it is held by reference. Copy shares it, and Compare.IsMatch does
        /// not look at it.
        /// </summary>
        [Column("CertificateBytes")]
        [NPoco.Column("CertificateBytes")]
        public byte[] CertificateBytes
        {
            get;
            set;
        }
    
        /// <summary>
        /// UserStatus and UCENotifications are non-nullable bytes. They default to 0 when unset and
        /// can only hold 0 to 255.
        /// </summary>
        [Column("User_Status")]
        [NPoco.Column("User_Status")]
        public byte UserStatus
        {
            get;
            set;
        }
    
        /// <summary>
        /// The manager GUIDs are nullable, so a row may have neither, one or both set.
        /// </summary>
        [Column("SubscriberManagerGUID")]
        [NPoco.Column("SubscriberManagerGUID")]
        public Nullable<Guid> SubscriberManagerGUID
        {
            get;
            set;
        }
    
        [Column("ResourceManagerGUID")]
        [NPoco.Column("ResourceManagerGUID")]
        public Nullable<Guid> ResourceManagerGUID
        {
            get;
            set;
        }
    
        [Column("Last_Login_Date")]
        [NPoco.Column("Last_Login_Date")]
        public Nullable<DateTime> LastLoginDate
        {
            get;
            set;
        }
    
        [Column("Last_Login_Location")]
        [NPoco.Column("Last_Login_Location")]
        public string LastLoginLocation
        {
            get;
            set;
        }
    
        /// <summary>
        /// These non-nullable bools read false on a DTO that was never assigned.
        /// </summary>
        [Column("Is_System_Administrator")]
        [NPoco.Column("Is_System_Administrator")]
        public bool IsSystemAdministrator
        {
            get;
            set;
        }
    
        [Column("Limit_By_Site")]
        [NPoco.Column("Limit_By_Site")]
        public bool LimitBySite
        {
            get;
            set;
        }
    
        [Column("Window_Service_Account")]
        [NPoco.Column("Window_Service_Account")]
        public bool WindowServiceAccount
        {
            get;
            set;
        }
    
        [Column("UCE_Notifications")]
        [NPoco.Column("UCE_Notifications")]
        public byte UCENotifications
        {
            get;
            set;
        }
    
        /// <summary>
        /// Nullable bools have three states. In IsMatch, null never matches false, so null against
        /// false counts as a difference.
        /// </summary>
        [Column("Exclude_From_Work_Order_Assignments")]
        [NPoco.Column("Exclude_From_Work_Order_Assignments")]
        public Nullable<bool> ExcludeFromWorkOrderAssignments
        {
            get;
            set;
        }
    
        [Column("Manage_Global_Reports")]
        [NPoco.Column("Manage_Global_Reports")]
        public Nullable<bool> ManageGlobalReports
        {
            get;
            set;
        }
    
        [Column("Manage_Record_Layouts")]
        [NPoco.Column("Manage_Record_Layouts")]
        public Nullable<bool> ManageRecordLayouts
        {
            get;
            set;
        }
    
        [Column("File_Attachment_Permission")]
        [NPoco.Column("File_Attachment_Permission")]
        public Nullable<byte> FileAttachmentPermission
        {
            get;
            set;
        }
    
        [Column("Note_Permission")]
        [NPoco.Column("Note_Permission")]
        public Nullable<byte> NotePermission
        {
            get;
            set;
        }
    
        [Column("Note_Category_Permission")]
        [NPoco.Column("Note_Category_Permission")]
        public Nullable<byte> NoteCategoryPermission
        {
            get;
            set;
        }


        /// <summary>
        /// Returns a shallow copy. CertificateBytes points to the same array in both objects, so
        /// writing into one copy's array changes the other. Assign a new array to the copy to keep
        /// them apart.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    public class Compare
    {

        /// <summary>
        /// Compares every property except CertificateBytes, in declaration order, and returns false
        /// at the first difference. Two rows that differ only in certificate content therefore
        /// match. Strings compare by ordinal value, so "Admin" and "admin" differ. Nullable fields
        /// match only when both are null or equal. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first,DTOBasic second)
        {
    
            if(first.GUID != second.GUID)
                return false;
    
            if(first.UserName != second.UserName)
                return false;
    
            if(first.EmailAddress != second.EmailAddress)
                return false;
    
            if(first.SerialNumber != second.SerialNumber)
                return false;
    
            if(first.EDIPI != second.EDIPI)
                return false;
    
            if(first.UserStatus != second.UserStatus)
                return false;
    
            if(first.SubscriberManagerGUID != second.SubscriberManagerGUID)
                return false;
    
            if(first.ResourceManagerGUID != second.ResourceManagerGUID)
                return false;
    
            if(first.LastLoginDate != second.LastLoginDate)
                return false;
    
            if(first.LastLoginLocation != second.LastLoginLocation)
                return false;
    
            if(first.IsSystemAdministrator != second.IsSystemAdministrator)
                return false;
    
            if(first.LimitBySite != second.LimitBySite)
                return false;
    
            if(first.WindowServiceAccount != second.WindowServiceAccount)
                return false;
    
            if(first.UCENotifications != second.UCENotifications)
                return false;
    
            if(first.ExcludeFromWorkOrderAssignments != second.ExcludeFromWorkOrderAssignments)
                return false;
    
            if(first.ManageGlobalReports != second.ManageGlobalReports)
                return false;
    
            if(first.ManageRecordLayouts != second.ManageRecordLayouts)
                return false;
    
            if(first.FileAttachmentPermission != second.FileAttachmentPermission)
                return false;
    
            if(first.NotePermission != second.NotePermission)
                return false;
    
            if(first.NoteCategoryPermission != second.NoteCategoryPermission)
                return false;
    

            return true;

        }

    }


    /// <summary>
    /// Use this helper to retrieve typed DTO instances
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call, so each caller gets its own helper with
        /// no shared state.
        /// </summary>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic,SchemaName> ret = new InstanceTableQuery<DTOBasic,SchemaName>();

            return ret;
        }
    }


}
