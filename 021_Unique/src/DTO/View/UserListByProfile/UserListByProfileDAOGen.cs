/*
 * Describes the UserListByProfile view, which lists user account details and permission flags
 * alongside a profile name. SchemaName supplies the column names for hand-built SQL, optionally
 * qualified with the view name. DTOBasic maps each property to one column through paired
 * attributes, one for the NPoco-based data layer and one for the project's reflection helpers.
 * Query closes CommonQuery over DTOBasic, so queries against this view produce these objects.
 * Several column names here are spelled differently from the columns that hold similar data in the
 * certificate views, such as User_Name and Email_Address, so names should be taken from this file
 * and not from those.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.UserListByProfile {
  /// <summary>
  /// Here SchemaName is the only source of column-name strings; its literals have to match the
  /// Column attributes on DTOBasic by hand.
  /// </summary>
  public class SchemaName {

    /// <summary>
    /// The returned name matches the TableOrView and TableName attributes on DTOBasic below.
    /// </summary>
    public string TableOrViewName() {
      return "UserListByProfile";
    }

    public string FnProfileName(bool includeTableName = false) {
      string r = "Profile_Name";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnGUID(bool includeTableName = false) {
      string r = "GUID";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnParentUserGUID(bool includeTableName = false) {
      string r = "ParentUserGUID";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnUserName(bool includeTableName = false) {
      // This view spells the column User_Name, so FnUserName() gives "User_Name" and
      // FnUserName(true) gives "UserListByProfile.User_Name", unlike "UserName" in the certificate
      // views.
      string r = "User_Name";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnFirstName(bool includeTableName = false) {
      string r = "First_Name";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnLastName(bool includeTableName = false) {
      string r = "Last_Name";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnEmailAddress(bool includeTableName = false) {
      // Also underscored here: "Email_Address", not "EmailAddress".
      string r = "Email_Address";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnPhoneNumber(bool includeTableName = false) {
      string r = "Phone_Number";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnAltPhoneNumber(bool includeTableName = false) {
      string r = "Alt_Phone_Number";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnFaxPhoneNumber(bool includeTableName = false) {
      string r = "Fax_Phone_Number";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnSubscriberManagerGUID(bool includeTableName = false) {
      string r = "SubscriberManagerGUID";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnResourceManagerGUID(bool includeTableName = false) {
      string r = "ResourceManagerGUID";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnLastLoginDate(bool includeTableName = false) {
      string r = "Last_Login_Date";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnLastLoginLocation(bool includeTableName = false) {
      string r = "Last_Login_Location";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnLastPasswordChangeDate(bool includeTableName = false) {
      // FnLastPasswordChangeDate(true) yields "UserListByProfile.Last_Password_Change_Date"; like
      // every method here, it adds no quoting.
      string r = "Last_Password_Change_Date";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnDisabled(bool includeTableName = false) {
      string r = "Disabled";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnNewUnauthorizedUser(bool includeTableName = false) {
      string r = "New_Unauthorized_User";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnOperatorNumber(bool includeTableName = false) {
      string r = "Operator_Number";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnUserJobTitle(bool includeTableName = false) {
      string r = "User_Job_Title";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnIsSystemAdministrator(bool includeTableName = false) {
      string r = "Is_System_Administrator";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnLimitBySite(bool includeTableName = false) {
      string r = "Limit_By_Site";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnWindowServiceAccount(bool includeTableName = false) {
      string r = "Window_Service_Account";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnUCENotifications(bool includeTableName = false) {
      string r = "UCE_Notifications";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnExcludeFromWorkOrderAssignments(bool includeTableName = false) {
      string r = "Exclude_From_Work_Order_Assignments";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnManageGlobalReports(bool includeTableName = false) {
      string r = "Manage_Global_Reports";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnManageRecordLayouts(bool includeTableName = false) {
      string r = "Manage_Record_Layouts";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnFileAttachmentPermission(bool includeTableName = false) {
      string r = "File_Attachment_Permission";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnNotePermission(bool includeTableName = false) {
      string r = "Note_Permission";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }

    public string FnNoteCategoryPermission(bool includeTableName = false) {
      string r = "Note_Category_Permission";
      if (includeTableName) r = "UserListByProfile." + r;
      return r;
    }
  }

  /// <summary>
  /// Both the TableOrView and TableName attributes name UserListByProfile and must change together;
  /// with ExplicitColumns, NPoco ignores any property that lacks its Column attribute.
  /// </summary>
  [Serializable]
  [TableOrView("UserListByProfile")]
  [TableName("UserListByProfile")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    /// <summary>
    /// Column is written with its full namespace because both imported namespaces define a Column
    /// type; each property carries both attributes with the same column string.
    /// </summary>
    [Unique.Lib.NPoco.Column("Profile_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Profile_Name")]
    public string ProfileName { get; set; }


    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public Guid GUID { get; set; }


    /// <summary>
    /// Nullable, so a user row can have no parent user; GUID above is a plain Guid and always holds
    /// a value once the object is populated.
    /// </summary>
    [Unique.Lib.NPoco.Column("ParentUserGUID")]
    [Unique.Utilities.DTO.Reflection.Column("ParentUserGUID")]
    public Guid? ParentUserGUID { get; set; }


    [Unique.Lib.NPoco.Column("User_Name")]
    [Unique.Utilities.DTO.Reflection.Column("User_Name")]
    public string UserName { get; set; }


    [Unique.Lib.NPoco.Column("First_Name")]
    [Unique.Utilities.DTO.Reflection.Column("First_Name")]
    public string FirstName { get; set; }


    [Unique.Lib.NPoco.Column("Last_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
    public string LastName { get; set; }


    [Unique.Lib.NPoco.Column("Email_Address")]
    [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
    public string EmailAddress { get; set; }


    [Unique.Lib.NPoco.Column("Phone_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Phone_Number")]
    public string PhoneNumber { get; set; }


    [Unique.Lib.NPoco.Column("Alt_Phone_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Alt_Phone_Number")]
    public string AltPhoneNumber { get; set; }


    [Unique.Lib.NPoco.Column("Fax_Phone_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Fax_Phone_Number")]
    public string FaxPhoneNumber { get; set; }


    [Unique.Lib.NPoco.Column("SubscriberManagerGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberManagerGUID")]
    public Guid? SubscriberManagerGUID { get; set; }


    [Unique.Lib.NPoco.Column("ResourceManagerGUID")]
    [Unique.Utilities.DTO.Reflection.Column("ResourceManagerGUID")]
    public Guid? ResourceManagerGUID { get; set; }


    /// <summary>
    /// Both date properties are DateTime?, so null stands for a user with no recorded login or
    /// password change, rather than DateTime.MinValue.
    /// </summary>
    [Unique.Lib.NPoco.Column("Last_Login_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Login_Date")]
    public DateTime? LastLoginDate { get; set; }


    [Unique.Lib.NPoco.Column("Last_Login_Location")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Login_Location")]
    public string LastLoginLocation { get; set; }


    [Unique.Lib.NPoco.Column("Last_Password_Change_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Last_Password_Change_Date")]
    public DateTime? LastPasswordChangeDate { get; set; }


    /// <summary>
    /// Disabled and NewUnauthorizedUser are plain bool, so they always hold true or false, unlike
    /// the nullable permission flags further down.
    /// </summary>
    [Unique.Lib.NPoco.Column("Disabled")]
    [Unique.Utilities.DTO.Reflection.Column("Disabled")]
    public bool Disabled { get; set; }


    [Unique.Lib.NPoco.Column("New_Unauthorized_User")]
    [Unique.Utilities.DTO.Reflection.Column("New_Unauthorized_User")]
    public bool NewUnauthorizedUser { get; set; }


    [Unique.Lib.NPoco.Column("Operator_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Operator_Number")]
    public string OperatorNumber { get; set; }


    [Unique.Lib.NPoco.Column("User_Job_Title")]
    [Unique.Utilities.DTO.Reflection.Column("User_Job_Title")]
    public string UserJobTitle { get; set; }


    [Unique.Lib.NPoco.Column("Is_System_Administrator")]
    [Unique.Utilities.DTO.Reflection.Column("Is_System_Administrator")]
    public bool IsSystemAdministrator { get; set; }


    [Unique.Lib.NPoco.Column("Limit_By_Site")]
    [Unique.Utilities.DTO.Reflection.Column("Limit_By_Site")]
    public bool LimitBySite { get; set; }


    [Unique.Lib.NPoco.Column("Window_Service_Account")]
    [Unique.Utilities.DTO.Reflection.Column("Window_Service_Account")]
    public bool WindowServiceAccount { get; set; }


    /// <summary>
    /// A non-nullable byte, so its values are limited to 0 to 255.
    /// </summary>
    [Unique.Lib.NPoco.Column("UCE_Notifications")]
    [Unique.Utilities.DTO.Reflection.Column("UCE_Notifications")]
    public byte UCENotifications { get; set; }


    /// <summary>
    /// Nullable flags: callers need to pick a meaning for null, for example ManageGlobalReports ==
    /// true to treat null as not granted.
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
    /// Shallow copy through MemberwiseClone; every property here is a string, a value type or a
    /// nullable value type, so reassigning a property on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Declares no members; it binds CommonQuery to this view's DTOBasic so callers can use a
  /// concrete query type for UserListByProfile.
  /// </summary>
  public class Query : CommonQuery<DTO.View.UserListByProfile.DTOBasic> {

  }
}
