using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.UserListBySite
{
	/// <summary>
	/// Schema Def
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// These constants repeat the names written out in SchemaName and in the Column and
		/// NPoco.Column attributes on DTOBasic, so a renamed view or column has to be changed in
		/// all three places. Because they are const, the values are copied into each calling
		/// assembly at compile time. Callers built separately keep the old text until they are
		/// rebuilt. This view has SiteGUID but not Profile_Name.
		/// </summary>
		public const string TableOrViewName = "UserListBySite";
		/// <summary>
		/// DTOBasic reads this column into a nullable Guid. Rows where it is NULL come back with
		/// SiteGUID null, and an equality filter on a site value will not match them in SQL unless
		/// IS NULL is tested as well.
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";
		/// <summary>
		/// DTOBasic reads this column into a non-nullable Guid, so the view must never return NULL
		/// here.
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// ParentUserGUID, SubscriberManagerGUID and ResourceManagerGUID are all read into nullable
		/// Guid properties, so each can come back null and must be checked before use.
		/// </summary>
		public const string FdParentUserGUID = "ParentUserGUID";
		public const string FdUserName = "User_Name";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		public const string FdEmailAddress = "Email_Address";
		public const string FdPhoneNumber = "Phone_Number";
		public const string FdAltPhoneNumber = "Alt_Phone_Number";
		public const string FdFaxPhoneNumber = "Fax_Phone_Number";
		public const string FdSubscriberManagerGUID = "SubscriberManagerGUID";
		public const string FdResourceManagerGUID = "ResourceManagerGUID";
		/// <summary>
		/// Last_Login_Date and Last_Password_Change_Date are read into nullable DateTime
		/// properties. A NULL stays null rather than becoming DateTime.MinValue, so test HasValue
		/// before comparing dates.
		/// </summary>
		public const string FdLastLoginDate = "Last_Login_Date";
		public const string FdLastLoginLocation = "Last_Login_Location";
		public const string FdLastPasswordChangeDate = "Last_Password_Change_Date";
		/// <summary>
		/// Disabled, New_Unauthorized_User, Is_System_Administrator, Limit_By_Site and
		/// Window_Service_Account are read into plain bool properties, so the view must supply a
		/// value for each row and never NULL.
		/// </summary>
		public const string FdDisabled = "Disabled";
		public const string FdNewUnauthorizedUser = "New_Unauthorized_User";
		public const string FdOperatorNumber = "Operator_Number";
		public const string FdUserJobTitle = "User_Job_Title";
		public const string FdIsSystemAdministrator = "Is_System_Administrator";
		public const string FdLimitBySite = "Limit_By_Site";
		public const string FdWindowServiceAccount = "Window_Service_Account";
		/// <summary>
		/// UCE_Notifications is read into a non-nullable byte, so the view must return a value from
		/// 0 to 255 and never NULL. This differs from the three permission columns further down,
		/// which are nullable.
		/// </summary>
		public const string FdUCENotifications = "UCE_Notifications";
		/// <summary>
		/// Exclude_From_Work_Order_Assignments, Manage_Global_Reports and Manage_Record_Layouts are
		/// read into bool? and so have three states. For a null value, x == true is false but x !=
		/// false is true, so callers must choose which test they mean.
		/// </summary>
		public const string FdExcludeFromWorkOrderAssignments = "Exclude_From_Work_Order_Assignments";
		public const string FdManageGlobalReports = "Manage_Global_Reports";
		public const string FdManageRecordLayouts = "Manage_Record_Layouts";
		/// <summary>
		/// File_Attachment_Permission, Note_Permission and Note_Category_Permission are read into
		/// byte?, so each is either 0 to 255 or null.
		/// </summary>
		public const string FdFileAttachmentPermission = "File_Attachment_Permission";
		public const string FdNotePermission = "Note_Permission";
		public const string FdNoteCategoryPermission = "Note_Category_Permission";
	}

	/// <summary>
	/// Schema name
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// These methods give the same names as the SchemaDef constants above, and the two lists
		/// have to be kept in step. By default the bare name is returned. With includeTableName
		/// true it is prefixed with the view name: FnSiteGUID(true) gives
		/// "UserListBySite.SiteGUID". The prefixed form keeps columns such as GUID unambiguous when
		/// this view is joined with other tables. No quoting is added, so names are used in SQL as
		/// they are.
		/// </summary>
		public string TableOrViewName() { return "UserListBySite"; }

		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnSiteGUID(Boolean includeTableName = false) { string columnName = "SiteGUID"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnGUID(Boolean includeTableName = false) { string columnName = "GUID"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnParentUserGUID(Boolean includeTableName = false) { string columnName = "ParentUserGUID"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnUserName(Boolean includeTableName = false) { string columnName = "User_Name"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnFirstName(Boolean includeTableName = false) { string columnName = "First_Name"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnLastName(Boolean includeTableName = false) { string columnName = "Last_Name"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnEmailAddress(Boolean includeTableName = false) { string columnName = "Email_Address"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnPhoneNumber(Boolean includeTableName = false) { string columnName = "Phone_Number"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnAltPhoneNumber(Boolean includeTableName = false) { string columnName = "Alt_Phone_Number"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnFaxPhoneNumber(Boolean includeTableName = false) { string columnName = "Fax_Phone_Number"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnSubscriberManagerGUID(Boolean includeTableName = false) { string columnName = "SubscriberManagerGUID"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnResourceManagerGUID(Boolean includeTableName = false) { string columnName = "ResourceManagerGUID"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnLastLoginDate(Boolean includeTableName = false) { string columnName = "Last_Login_Date"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnLastLoginLocation(Boolean includeTableName = false) { string columnName = "Last_Login_Location"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnLastPasswordChangeDate(Boolean includeTableName = false) { string columnName = "Last_Password_Change_Date"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnDisabled(Boolean includeTableName = false) { string columnName = "Disabled"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnNewUnauthorizedUser(Boolean includeTableName = false) { string columnName = "New_Unauthorized_User"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnOperatorNumber(Boolean includeTableName = false) { string columnName = "Operator_Number"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnUserJobTitle(Boolean includeTableName = false) { string columnName = "User_Job_Title"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnIsSystemAdministrator(Boolean includeTableName = false) { string columnName = "Is_System_Administrator"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnLimitBySite(Boolean includeTableName = false) { string columnName = "Limit_By_Site"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnWindowServiceAccount(Boolean includeTableName = false) { string columnName = "Window_Service_Account"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnUCENotifications(Boolean includeTableName = false) { string columnName = "UCE_Notifications"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnExcludeFromWorkOrderAssignments(Boolean includeTableName = false) { string columnName = "Exclude_From_Work_Order_Assignments"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnManageGlobalReports(Boolean includeTableName = false) { string columnName = "Manage_Global_Reports"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnManageRecordLayouts(Boolean includeTableName = false) { string columnName = "Manage_Record_Layouts"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnFileAttachmentPermission(Boolean includeTableName = false) { string columnName = "File_Attachment_Permission"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnNotePermission(Boolean includeTableName = false) { string columnName = "Note_Permission"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
		/// <summary>
		/// Returns the public SQL column name
		/// </summary>
		/// <param name="includeTableName">Includes Table or View Name</param>
		/// <returns>May return null or empty if column not defined</returns>
		public string FnNoteCategoryPermission(Boolean includeTableName = false) { string columnName = "Note_Category_Permission"; if (includeTableName) { columnName = "UserListBySite." + columnName; }; return columnName; }
	}

	/// <summary>
	/// DAO Basic Data Transfer Object (DTO). Contains all fields.
	/// Use DAOConstants.GetBasicDAO()|DAOConstants.GetBasicDAO()|CommonQuery to select
	/// </summary>
	[Serializable][TableOrView("UserListBySite")][NPoco.TableName("UserListBySite")][NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// SiteGUID
		/// </summary>
		[Column("SiteGUID")][NPoco.Column("SiteGUID")] public Guid? SiteGUID { get; set; }
		/// <summary>
		/// GUID
		/// </summary>
		[Column("GUID")][NPoco.Column("GUID")] public Guid GUID { get; set; }
		/// <summary>
		/// ParentUserGUID
		/// </summary>
		[Column("ParentUserGUID")][NPoco.Column("ParentUserGUID")] public Guid? ParentUserGUID { get; set; }
		/// <summary>
		/// User_Name
		/// </summary>
		[Column("User_Name")][NPoco.Column("User_Name")] public string UserName { get; set; }
		/// <summary>
		/// First_Name
		/// </summary>
		[Column("First_Name")][NPoco.Column("First_Name")] public string FirstName { get; set; }
		/// <summary>
		/// Last_Name
		/// </summary>
		[Column("Last_Name")][NPoco.Column("Last_Name")] public string LastName { get; set; }
		/// <summary>
		/// Email_Address
		/// </summary>
		[Column("Email_Address")][NPoco.Column("Email_Address")] public string EmailAddress { get; set; }
		/// <summary>
		/// Phone_Number
		/// </summary>
		[Column("Phone_Number")][NPoco.Column("Phone_Number")] public string PhoneNumber { get; set; }
		/// <summary>
		/// Alt_Phone_Number
		/// </summary>
		[Column("Alt_Phone_Number")][NPoco.Column("Alt_Phone_Number")] public string AltPhoneNumber { get; set; }
		/// <summary>
		/// Fax_Phone_Number
		/// </summary>
		[Column("Fax_Phone_Number")][NPoco.Column("Fax_Phone_Number")] public string FaxPhoneNumber { get; set; }
		/// <summary>
		/// SubscriberManagerGUID
		/// </summary>
		[Column("SubscriberManagerGUID")][NPoco.Column("SubscriberManagerGUID")] public Guid? SubscriberManagerGUID { get; set; }
		/// <summary>
		/// ResourceManagerGUID
		/// </summary>
		[Column("ResourceManagerGUID")][NPoco.Column("ResourceManagerGUID")] public Guid? ResourceManagerGUID { get; set; }
		/// <summary>
		/// Last_Login_Date
		/// </summary>
		[Column("Last_Login_Date")][NPoco.Column("Last_Login_Date")] public DateTime? LastLoginDate { get; set; }
		/// <summary>
		/// Last_Login_Location
		/// </summary>
		[Column("Last_Login_Location")][NPoco.Column("Last_Login_Location")] public string LastLoginLocation { get; set; }
		/// <summary>
		/// Last_Password_Change_Date
		/// </summary>
		[Column("Last_Password_Change_Date")][NPoco.Column("Last_Password_Change_Date")] public DateTime? LastPasswordChangeDate { get; set; }
		/// <summary>
		/// Disabled
		/// </summary>
		[Column("Disabled")][NPoco.Column("Disabled")] public bool Disabled { get; set; }
		/// <summary>
		/// New_Unauthorized_User
		/// </summary>
		[Column("New_Unauthorized_User")][NPoco.Column("New_Unauthorized_User")] public bool NewUnauthorizedUser { get; set; }
		/// <summary>
		/// Operator_Number
		/// </summary>
		[Column("Operator_Number")][NPoco.Column("Operator_Number")] public string OperatorNumber { get; set; }
		/// <summary>
		/// User_Job_Title
		/// </summary>
		[Column("User_Job_Title")][NPoco.Column("User_Job_Title")] public string UserJobTitle { get; set; }
		/// <summary>
		/// Is_System_Administrator
		/// </summary>
		[Column("Is_System_Administrator")][NPoco.Column("Is_System_Administrator")] public bool IsSystemAdministrator { get; set; }
		/// <summary>
		/// Limit_By_Site
		/// </summary>
		[Column("Limit_By_Site")][NPoco.Column("Limit_By_Site")] public bool LimitBySite { get; set; }
		/// <summary>
		/// Window_Service_Account
		/// </summary>
		[Column("Window_Service_Account")][NPoco.Column("Window_Service_Account")] public bool WindowServiceAccount { get; set; }
		/// <summary>
		/// UCE_Notifications
		/// </summary>
		[Column("UCE_Notifications")][NPoco.Column("UCE_Notifications")] public Byte UCENotifications { get; set; }
		/// <summary>
		/// Exclude_From_Work_Order_Assignments
		/// </summary>
		[Column("Exclude_From_Work_Order_Assignments")][NPoco.Column("Exclude_From_Work_Order_Assignments")] public bool? ExcludeFromWorkOrderAssignments { get; set; }
		/// <summary>
		/// Manage_Global_Reports
		/// </summary>
		[Column("Manage_Global_Reports")][NPoco.Column("Manage_Global_Reports")] public bool? ManageGlobalReports { get; set; }
		/// <summary>
		/// Manage_Record_Layouts
		/// </summary>
		[Column("Manage_Record_Layouts")][NPoco.Column("Manage_Record_Layouts")] public bool? ManageRecordLayouts { get; set; }
		/// <summary>
		/// File_Attachment_Permission
		/// </summary>
		[Column("File_Attachment_Permission")][NPoco.Column("File_Attachment_Permission")] public Byte? FileAttachmentPermission { get; set; }
		/// <summary>
		/// Note_Permission
		/// </summary>
		[Column("Note_Permission")][NPoco.Column("Note_Permission")] public Byte? NotePermission { get; set; }
		/// <summary>
		/// Note_Category_Permission
		/// </summary>
		[Column("Note_Category_Permission")][NPoco.Column("Note_Category_Permission")] public Byte? NoteCategoryPermission { get; set; }

		/// <summary>
		/// Copy
		/// </summary>
		/// <returns></returns>
		public DTOBasic Copy() { return (DTOBasic) this.MemberwiseClone(); }
	}

	/// <summary>
	/// DAO Common Query (Cq)
	/// Constant Query Functions
	/// Type Query
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{ }
}
