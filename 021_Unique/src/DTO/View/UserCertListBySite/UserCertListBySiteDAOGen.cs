/*
 * Holds the column names of the UserCertListBySite view in two forms, for code that builds SQL or
 * maps rows against that view. SchemaDef exposes each name as a const string. SchemaName returns
 * the same names from instance methods, which can also prefix the view name. The two classes share
 * no state and do not refer to each other; each repeats the same string literals, so renaming a
 * column means editing both the constant and the matching method. No call order matters, because
 * every member is a fixed lookup with no side effects.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.UserCertListBySite {
  /// <summary>
  /// Compile-time constants, so they can be used where C# requires a constant value, such as
  /// attribute arguments, switch labels or default parameter values, and they are copied into
  /// callers when those callers are compiled.
  /// </summary>
  public class SchemaDef {
    /// <summary>
    /// Must stay equal to the literal returned by SchemaName.TableOrViewName and to the prefix used
    /// by every Fn method below.
    /// </summary>
    public const string TableOrViewName = "UserCertListBySite";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdGUID = "GUID";
    public const string FdUserName = "UserName";
    public const string FdEmailAddress = "EmailAddress";
    public const string FdSerialNumber = "SerialNumber";
    public const string FdEDIPI = "EDIPI";
    public const string FdCertificateBytes = "CertificateBytes";
    /// <summary>
    /// The constant's identifier drops the underscores that the column name keeps, so FdUserStatus
    /// holds "User_Status"; search by the string value, not the identifier, when matching against
    /// SQL.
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
  /// Gives the same names as SchemaDef through instance methods, so a caller needs a SchemaName
  /// object; the class has no fields, so any instance returns the same results.
  /// </summary>
  public class SchemaName {

    /// <summary>
    /// Returns the bare view name with no schema prefix or quoting.
    /// </summary>
    public string TableOrViewName() {
      return "UserCertListBySite";
    }

    public string FnSiteGUID(bool includeTableName = false) {
      string r = "SiteGUID";
      // With includeTableName true the view name and a dot are concatenated in front, so
      // FnSiteGUID(true) gives "UserCertListBySite.SiteGUID"; nothing is bracketed or escaped.
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnGUID(bool includeTableName = false) {
      string r = "GUID";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnUserName(bool includeTableName = false) {
      string r = "UserName";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnEmailAddress(bool includeTableName = false) {
      string r = "EmailAddress";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnSerialNumber(bool includeTableName = false) {
      string r = "SerialNumber";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnEDIPI(bool includeTableName = false) {
      string r = "EDIPI";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnCertificateBytes(bool includeTableName = false) {
      string r = "CertificateBytes";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnUserStatus(bool includeTableName = false) {
      string r = "User_Status";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnSubscriberManagerGUID(bool includeTableName = false) {
      string r = "SubscriberManagerGUID";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnResourceManagerGUID(bool includeTableName = false) {
      string r = "ResourceManagerGUID";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnLastLoginDate(bool includeTableName = false) {
      string r = "Last_Login_Date";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnLastLoginLocation(bool includeTableName = false) {
      string r = "Last_Login_Location";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnIsSystemAdministrator(bool includeTableName = false) {
      string r = "Is_System_Administrator";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnLimitBySite(bool includeTableName = false) {
      string r = "Limit_By_Site";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnWindowServiceAccount(bool includeTableName = false) {
      string r = "Window_Service_Account";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnUCENotifications(bool includeTableName = false) {
      string r = "UCE_Notifications";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnExcludeFromWorkOrderAssignments(bool includeTableName = false) {
      string r = "Exclude_From_Work_Order_Assignments";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnManageGlobalReports(bool includeTableName = false) {
      string r = "Manage_Global_Reports";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnManageRecordLayouts(bool includeTableName = false) {
      string r = "Manage_Record_Layouts";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnFileAttachmentPermission(bool includeTableName = false) {
      string r = "File_Attachment_Permission";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    public string FnNotePermission(bool includeTableName = false) {
      string r = "Note_Permission";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }

    /// <summary>
    /// Follows the same pattern as the other methods: FnNoteCategoryPermission() gives
    /// "Note_Category_Permission", and FnNoteCategoryPermission(true) gives
    /// "UserCertListBySite.Note_Category_Permission".
    /// </summary>
    public string FnNoteCategoryPermission(bool includeTableName = false) {
      string r = "Note_Category_Permission";
      if (includeTableName) r = "UserCertListBySite." + r;
      return r;
    }
  }
}
