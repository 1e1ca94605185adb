namespace Unique.DTO.View.UserListBySiteAndProfile {
	/// <summary>
	/// This class is a data dictionary to hold view names in a compile
	/// time variable instead of a magic string in the code.
	/// </summary>
	public class SchemaDef {
		/// <summary>Name of their table or view UserListBySiteAndProfile</summary>
		public const string TableOrViewName 			= "UserListBySiteAndProfile";
		
		/// <summary>Profile_Name UserListBySiteAndProfile Profile_Name</summary>
		public const string FdProfileName 				= "Profile_Name";
		/// <summary>SiteGUID UserListBySiteAndProfile SiteGUID</summary>
		public const string FdSiteGUID 					= "SiteGUID";
		/// <summary>GUID UserListBySiteAndProfile GUID</summary>
		public const string FdGUID 						= "GUID";
		/// <summary>ParentUserGUID UserListBySiteAndProfile ParentUserGUID</summary>
		public const string FdParentUserGUID 			= "ParentUserGUID";
		/// <summary>User_Name UserListBySiteAndProfile User_Name</summary>
		public const string FdUserName 					= "User_Name";
		/// <summary>First_Name UserListBySiteAndProfile First_Name</summary>
		public const string FdFirstName 				= "First_Name";
		/// <summary>Last_Name UserListBySiteAndProfile Last_Name</summary>
		public const string FdLastName 					= "Last_Name";
		/// <summary>Email_Address UserListBySiteAndProfile Email_Address</summary>
		public const string FdEmailAddress 				= "Email_Address";
		/// <summary>Phone_Number UserListBySiteAndProfile Phone_Number</summary>
		public const string FdPhoneNumber 				= "Phone_Number";
		/// <summary>Alt_Phone_Number UserListBySiteAndProfile Alt_Phone_Number</summary>
		public const string FdAltPhoneNumber 			= "Alt_Phone_Number";
		/// <summary>Fax_Phone_Number UserListBySiteAndProfile Fax_Phone_Number</summary>
		public const string FdFaxPhoneNumber 			= "Fax_Phone_Number";
		/// <summary>SubscriberManagerGUID UserListBySiteAndProfile SubscriberManagerGUID</summary>
		public const string FdSubscriberManagerGUID 	= "SubscriberManagerGUID";
		/// <summary>ResourceManagerGUID UserListBySiteAndProfile ResourceManagerGUID</summary>
		public const string FdResourceManagerGUID 		= "ResourceManagerGUID";
		/// <summary>Last_Login_Date UserListBySiteAndProfile Last_Login_Date</summary>
		public const string FdLastLoginDate 			= "Last_Login_Date";
		/// <summary>Last_Login_Location UserListBySiteAndProfile Last_Login_Location</summary>
		public const string FdLastLoginLocation 		= "Last_Login_Location";
		/// <summary>Last_Password_Change_Date UserListBySiteAndProfile Last_Password_Change_Date</summary>
		public const string FdLastPasswordChangeDate 	= "Last_Password_Change_Date";
		/// <summary>Disabled UserListBySiteAndProfile Disabled</summary>
		public const string FdDisabled 					= "Disabled";
		/// <summary>New_Unauthorized_User UserListBySiteAndProfile New_Unauthorized_User</summary>
		public const string FdNewUnauthorizedUser 		= "New_Unauthorized_User";
		/// <summary>Operator_Number UserListBySiteAndProfile Operator_Number</summary>
		public const string FdOperatorNumber 			= "Operator_Number";
		/// <summary>User_Job_Title UserListBySiteAndProfile User_Job_Title</summary>
		public const string FdUserJobTitle 				= "User_Job_Title";
		/// <summary>Is_System_Administrator UserListBySiteAndProfile Is_System_Administrator</summary>
		public const string FdIsSystemAdministrator 	= "Is_System_Administrator";
		/// <summary>Limit_By_Site UserListBySiteAndProfile Limit_By_Site</summary>
		public const string FdLimitBySite 				= "Limit_By_Site";
		/// <summary>Window_Service_Account UserListBySiteAndProfile Window_Service_Account</summary>
		public const string FdWindowServiceAccount 		= "Window_Service_Account";
		/// <summary>UCE_Notifications UserListBySiteAndProfile UCE_Notifications</summary>
		public const string FdUCENotifications 			= "UCE_Notifications";
		/// <summary>Exclude_From_Work_Order_Assignments UserListBySiteAndProfile Exclude_From_Work_Order_Assignments</summary>
		public const string FdExcludeFromWorkOrderAssignments = "Exclude_From_Work_Order_Assignments";
		/// <summary>Manage_Global_Reports UserListBySiteAndProfile Manage_Global_Reports</summary>
		public const string FdManageGlobalReports 		= "Manage_Global_Reports";
		/// <summary>Manage_Record_Layouts UserListBySiteAndProfile Manage_Record_Layouts</summary>
		public const string FdManageRecordLayouts 		= "Manage_Record_Layouts";
		/// <summary>File_Attachment_Permission UserListBySiteAndProfile File_Attachment_Permission</summary>
		public const string FdFileAttachmentPermission 	= "File_Attachment_Permission";
		/// <summary>Note_Permission UserListBySiteAndProfile Note_Permission</summary>
		public const string FdNotePermission 			= "Note_Permission";
		/// <summary>Note_Category_Permission UserListBySiteAndProfile Note_Category_Permission</summary>
		public const string FdNoteCategoryPermission 	= "Note_Category_Permission";
    }
}
