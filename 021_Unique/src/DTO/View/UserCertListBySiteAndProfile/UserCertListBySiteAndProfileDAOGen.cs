/*
 * Describes the UserCertListBySiteAndProfile view, which carries the same user and certificate
 * columns as the site-only view plus Profile_Name. SchemaDef and SchemaName supply its column
 * names for hand-built SQL. DTOBasic is the row object: attributes map each property to one column
 * for both the NPoco-based data layer and the project's reflection helpers. Query closes the
 * shared CommonQuery over DTOBasic, so queries against this view produce DTOBasic rows. The view
 * name and each column name are written as separate literals in all four places, so any rename has
 * to be applied to SchemaDef, SchemaName and both attributes on the property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.UserCertListBySiteAndProfile {
  /// <summary>
  /// Const names for this view; Profile_Name is the one column that is not also listed for the
  /// UserCertListBySite view.
  /// </summary>
  public class SchemaDef {
    /// <summary>
    /// Needs to match the TableOrView and TableName attributes on DTOBasic and the string returned
    /// by SchemaName.TableOrViewName.
    /// </summary>
    public const string TableOrViewName = "UserCertListBySiteAndProfile";
    public const string FdProfileName = "Profile_Name";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdGUID = "GUID";
    public const string FdUserName = "UserName";
    public const string FdEmailAddress = "EmailAddress";
    public const string FdSerialNumber = "SerialNumber";
    public const string FdEDIPI = "EDIPI";
    public const string FdCertificateBytes = "CertificateBytes";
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
  /// Instance counterpart of SchemaDef; it has no fields, so a single shared instance works the
  /// same as a new one per call.
  /// </summary>
  public class SchemaName {

    public string TableOrViewName() {
      return "UserCertListBySiteAndProfile";
    }

    public string FnProfileName(bool includeTableName = false) {
      string r = "Profile_Name";
      // For example, FnProfileName(true) gives "UserCertListBySiteAndProfile.Profile_Name", which
      // tells this view's column apart from a same-named column when another table is joined.
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnSiteGUID(bool includeTableName = false) {
      string r = "SiteGUID";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnGUID(bool includeTableName = false) {
      string r = "GUID";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnUserName(bool includeTableName = false) {
      string r = "UserName";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnEmailAddress(bool includeTableName = false) {
      string r = "EmailAddress";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnSerialNumber(bool includeTableName = false) {
      string r = "SerialNumber";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnEDIPI(bool includeTableName = false) {
      string r = "EDIPI";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnCertificateBytes(bool includeTableName = false) {
      string r = "CertificateBytes";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnUserStatus(bool includeTableName = false) {
      string r = "User_Status";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnSubscriberManagerGUID(bool includeTableName = false) {
      string r = "SubscriberManagerGUID";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnResourceManagerGUID(bool includeTableName = false) {
      string r = "ResourceManagerGUID";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnLastLoginDate(bool includeTableName = false) {
      string r = "Last_Login_Date";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnLastLoginLocation(bool includeTableName = false) {
      string r = "Last_Login_Location";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnIsSystemAdministrator(bool includeTableName = false) {
      string r = "Is_System_Administrator";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnLimitBySite(bool includeTableName = false) {
      string r = "Limit_By_Site";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnWindowServiceAccount(bool includeTableName = false) {
      string r = "Window_Service_Account";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnUCENotifications(bool includeTableName = false) {
      string r = "UCE_Notifications";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnExcludeFromWorkOrderAssignments(bool includeTableName = false) {
      string r = "Exclude_From_Work_Order_Assignments";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnManageGlobalReports(bool includeTableName = false) {
      string r = "Manage_Global_Reports";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnManageRecordLayouts(bool includeTableName = false) {
      string r = "Manage_Record_Layouts";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnFileAttachmentPermission(bool includeTableName = false) {
      string r = "File_Attachment_Permission";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnNotePermission(bool includeTableName = false) {
      string r = "Note_Permission";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }

    public string FnNoteCategoryPermission(bool includeTableName = false) {
      string r = "Note_Category_Permission";
      if (includeTableName) r = "UserCertListBySiteAndProfile." + r;
      return r;
    }
  }

  /// <summary>
  /// The view name appears in two attributes from different libraries, TableOrView for the
  /// reflection helpers and TableName for NPoco, and both must name the same object as
  /// SchemaDef.TableOrViewName. ExplicitColumns makes NPoco map only properties that carry its
  /// Column attribute.
  /// </summary>
  [Serializable]
  [TableOrView("UserCertListBySiteAndProfile")]
  [TableName("UserCertListBySiteAndProfile")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    /// <summary>
    /// Each property has two Column attributes, written with full namespaces because both imported
    /// namespaces define a Column type and an unqualified name would not compile; a new property
    /// needs both, with the same column string.
    /// </summary>
    [Unique.Lib.NPoco.Column("Profile_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Profile_Name")]
    public string ProfileName { get; set; }


    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public Guid? SiteGUID { get; set; }


    /// <summary>
    /// GUID is a non-nullable Guid, while SiteGUID and the manager GUIDs are Guid? and can hold
    /// null when the view returns no value.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public Guid GUID { get; set; }


    [Unique.Lib.NPoco.Column("UserName")]
    [Unique.Utilities.DTO.Reflection.Column("UserName")]
    public string UserName { get; set; }


    [Unique.Lib.NPoco.Column("EmailAddress")]
    [Unique.Utilities.DTO.Reflection.Column("EmailAddress")]
    public string EmailAddress { get; set; }


    [Unique.Lib.NPoco.Column("SerialNumber")]
    [Unique.Utilities.DTO.Reflection.Column("SerialNumber")]
    public string SerialNumber { get; set; }


    [Unique.Lib.NPoco.Column("EDIPI")]
    [Unique.Utilities.DTO.Reflection.Column("EDIPI")]
    public string EDIPI { get; set; }


    /// <summary>
    /// A reference-type array: Copy gives the clone the same array object, so changing its bytes
    /// through one instance changes them in the other.
    /// </summary>
    [Unique.Lib.NPoco.Column("CertificateBytes")]
    [Unique.Utilities.DTO.Reflection.Column("CertificateBytes")]
    public byte[] CertificateBytes { get; set; }


    /// <summary>
    /// Stored as a single non-nullable byte, so the column's values must fit in 0 to 255;
    /// UCENotifications below uses the same type.
    /// </summary>
    [Unique.Lib.NPoco.Column("User_Status")]
    [Unique.Utilities.DTO.Reflection.Column("User_Status")]
    public byte UserStatus { get; set; }


    [Unique.Lib.NPoco.Column("SubscriberManagerGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberManagerGUID")]
    public Guid? SubscriberManagerGUID { get; set; }


    [Unique.Lib.NPoco.Column("ResourceManagerGUID")]
    [Unique.Utilities.DTO.Reflection.Column("ResourceManagerGUID")]
    public Guid? ResourceManagerGUID { get; set; }


    [Unique.Lib.NPoco.Column("Last_Login_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Login_Date")]
    public DateTime? LastLoginDate { get; set; }


    [Unique.Lib.NPoco.Column("Last_Login_Location")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Login_Location")]
    public string LastLoginLocation { get; set; }


    [Unique.Lib.NPoco.Column("Is_System_Administrator")]
    [Unique.Utilities.DTO.Reflection.Column("Is_System_Administrator")]
    public bool IsSystemAdministrator { get; set; }


    [Unique.Lib.NPoco.Column("Limit_By_Site")]
    [Unique.Utilities.DTO.Reflection.Column("Limit_By_Site")]
    public bool LimitBySite { get; set; }


    [Unique.Lib.NPoco.Column("Window_Service_Account")]
    [Unique.Utilities.DTO.Reflection.Column("Window_Service_Account")]
    public bool WindowServiceAccount { get; set; }


    [Unique.Lib.NPoco.Column("UCE_Notifications")]
    [Unique.Utilities.DTO.Reflection.Column("UCE_Notifications")]
    public byte UCENotifications { get; set; }


    /// <summary>
    /// These flags are bool? and can be null, unlike the plain bool flags above; code reading them
    /// has to decide how to treat null, for example with ExcludeFromWorkOrderAssignments ?? false.
    /// </summary>
    [Unique.Lib.NPoco.Column("Exclude_From_Work_Order_Assignments")]
    [Unique.Utilities.DTO.Reflection.Column("Exclude_From_Work_Order_Assignments")]
    public bool? ExcludeFromWorkOrderAssignments { get; set; }


    [Unique.Lib.NPoco.Column("Manage_Global_Reports")]
    [Unique.Utilities.DTO.Reflection.Column("Manage_Global_Reports")]
    public bool? ManageGlobalReports { get; set; }


    [Unique.Lib.NPoco.Column("Manage_Record_Layouts")]
    [Unique.Utilities.DTO.Reflection.Column("Manage_Record_Layouts")]
    public bool? ManageRecordLayouts { get; set; }


    /// <summary>
    /// Permission values are nullable bytes, so a row can carry no permission value at all, as
    /// distinct from 0.
    /// </summary>
    [Unique.Lib.NPoco.Column("File_Attachment_Permission")]
    [Unique.Utilities.DTO.Reflection.Column("File_Attachment_Permission")]
    public byte? FileAttachmentPermission { get; set; }


    [Unique.Lib.NPoco.Column("Note_Permission")]
    [Unique.Utilities.DTO.Reflection.Column("Note_Permission")]
    public byte? NotePermission { get; set; }


    [Unique.Lib.NPoco.Column("Note_Category_Permission")]
    [Unique.Utilities.DTO.Reflection.Column("Note_Category_Permission")]
    public byte? NoteCategoryPermission { get; set; }

    /// <summary>
    /// MemberwiseClone makes a shallow copy: value-type and string properties can then be
    /// reassigned on either object without affecting the other, but CertificateBytes still points
    /// to the same array in both.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Adds no members; it only fixes CommonQuery's type parameter to this view's DTOBasic, so all
  /// query behaviour comes from CommonQuery.
  /// </summary>
  public class Query : CommonQuery<DTO.View.UserCertListBySiteAndProfile.DTOBasic> {

  }
}
