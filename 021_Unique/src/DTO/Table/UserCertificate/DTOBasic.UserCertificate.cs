/*
 * Collects the column names of the UserCertificate table in one place: SchemaDef holds them as
 * compile-time string constants, and SchemaName hands the same strings out through instance
 * methods that can add the table name as a prefix. Neither class keeps any state, so the methods
 * can be called on any instance in any order and always return the same text.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.UserCertificate
{
    /// <summary>
    /// Every member is a const string, which lets these values be used directly as attribute
    /// arguments. The constant names drop the underscores that many of the column strings keep, so
    /// SQL must use the string value, not the constant's name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The same text is typed again as a literal prefix in each SchemaName method, so renaming
        /// the table means changing this constant and every one of those prefixes together.
        /// </summary>
        public const string TableOrViewName = "UserCertificate";
        public const string FdGUID = "GUID";
        public const string FdUserName = "UserName";
        public const string FdEmailAddress = "EmailAddress";
        public const string FdSerialNumber = "SerialNumber";
        public const string FdEDIPI = "EDIPI";
        public const string FdCertificateBytes = "CertificateBytes";
        /// <summary>
        /// An example of the naming gap: the constant FdUserStatus holds "User_Status", with an
        /// underscore that the constant's name does not show.
        /// </summary>
        public const string FdUserStatus = "User_Status";
        public const string FdSubscriberManagerGUID = "SubscriberManagerGUID";
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdLastLoginDate = "Last_Login_Date";
        public const string FdLastLoginLocation = "Last_Login_Location";
        public const string FdIsSystemAdministrator = "Is_System_Administrator";
        public const string FdLimitBySite = "Limit_By_Site";
        public const string FdWindowServiceAccount = "Window_Service_Account";
        public const string FdUCENotifications = "UCE_Notifications";
        public const string FdExcludeFromWorkOrderAssignments = "Exclude_From_Work_Order_Assignments";
        public const string FdManageGlobalReports = "Manage_Global_Reports";
        public const string FdManageRecordLayouts = "Manage_Record_Layouts";
        public const string FdFileAttachmentPermission = "File_Attachment_Permission";
        public const string FdNotePermission = "Note_Permission";
        public const string FdNoteCategoryPermission = "Note_Category_Permission";
         
    }

    /// <summary>
    /// Stateless wrapper over SchemaDef. Every Fn method reads one constant and, only when
    /// includeTableName is true, puts the literal "UserCertificate." in front of it. No quoting or
    /// bracketing is added to either part.
    /// </summary>
    public class SchemaName
    {
         /// <summary>
         /// Returns the bare table name, with no schema prefix or quoting.
         /// </summary>
         public string TableOrViewName() { return Unique.DTO.Table.UserCertificate.SchemaDef.TableOrViewName; }

        /// <summary>
        /// Worked example: FnGUID() returns "GUID", while FnGUID(true) returns
        /// "UserCertificate.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdGUID; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnUserName(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdUserName; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnEmailAddress(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdEmailAddress; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnSerialNumber(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdSerialNumber; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnEDIPI(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdEDIPI; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnCertificateBytes(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdCertificateBytes; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        /// <summary>
        /// With the prefix this yields "UserCertificate.User_Status", the underscored column text,
        /// not a name built from the method name.
        /// </summary>
        public string FnUserStatus(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdUserStatus; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnSubscriberManagerGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdSubscriberManagerGUID; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnResourceManagerGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdResourceManagerGUID; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnLastLoginDate(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdLastLoginDate; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnLastLoginLocation(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdLastLoginLocation; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnIsSystemAdministrator(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdIsSystemAdministrator; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnLimitBySite(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdLimitBySite; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnWindowServiceAccount(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdWindowServiceAccount; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnUCENotifications(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdUCENotifications; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        /// <summary>
        /// The longest column string is returned unchanged, so callers get
        /// "Exclude_From_Work_Order_Assignments" or its table-qualified form.
        /// </summary>
        public string FnExcludeFromWorkOrderAssignments(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdExcludeFromWorkOrderAssignments; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnManageGlobalReports(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdManageGlobalReports; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnManageRecordLayouts(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdManageRecordLayouts; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnFileAttachmentPermission(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdFileAttachmentPermission; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        public string FnNotePermission(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdNotePermission; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
        /// <summary>
        /// A new column needs both a SchemaDef constant and a matching Fn method here, since
        /// nothing generates one from the other.
        /// </summary>
        public string FnNoteCategoryPermission(bool includeTableName = false) { string ret = Unique.DTO.Table.UserCertificate.SchemaDef.FdNoteCategoryPermission; if (includeTableName) { ret = "UserCertificate." + ret; } return ret; }
    }
}
