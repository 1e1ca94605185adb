/*
 * Holds compile-time string constants for the UserListByProfile table or view name and each of its
 * column names, so queries can refer to them without retyping literals. The class has no methods
 * or state, and C# copies each const value into the code that uses it, so callers in other
 * assemblies must be recompiled after a value here changes.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.UserListByProfile
{
	/// <summary>
	/// Schema Def
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The bare name, with no schema prefix; callers add any qualification themselves.
		/// </summary>
		public const string TableOrViewName = "UserListByProfile";
		/// <summary>
		/// This column takes the place that SiteGUID holds in the UserListBySite definitions.
		/// </summary>
		public const string FdProfileName = "Profile_Name";
		public const string FdGUID = "GUID";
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
		public const string FdLastLoginDate = "Last_Login_Date";
		public const string FdLastLoginLocation = "Last_Login_Location";
		public const string FdLastPasswordChangeDate = "Last_Password_Change_Date";
		/// <summary>
		/// Each value must match the database column spelling exactly, underscores included,
		/// because it is used as given.
		/// </summary>
		public const string FdDisabled = "Disabled";
		public const string FdNewUnauthorizedUser = "New_Unauthorized_User";
		public const string FdOperatorNumber = "Operator_Number";
		public const string FdUserJobTitle = "User_Job_Title";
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
}
