/*
 * Gives each table a name for use in code: a static class per table holds its stored name in
 * TableName, its columns in order in Fields, and one string constant per column in a nested Field
 * class. Nothing here runs logic, so the classes need no call order and share no state with each
 * other. Each Fields array is built once, when its class is first used. Fields and the Field
 * constants are separate literals with equal text. Adding, removing or renaming a column means
 * editing both, or lookups by position and by name fall out of step. In every class shown, each
 * Field constant's value is the same text as its identifier.
 */
using System;
using System.Web.Security;

namespace Unique.Lib.Model.Constant
{
	#region [ Table::AcdMemberGroupNameBySwitch ]
	/// <summary>
	/// Table whose SwitchGUID column has the same string as the SwitchGUID constants of
	/// AuthorizationCode and AutomaticCallDistributionGroup, so those three constants are
	/// interchangeable values.
	/// </summary>
	public static class AcdMemberGroupNameBySwitch
	{
		/// <summary>
		/// Equal to the class name here, but several classes below store a different name, so code
		/// needing the stored table name should read TableName rather than use nameof on the class.
		/// </summary>
		public const string TableName = "AcdMemberGroupNameBySwitch";
		/// <summary>
		/// readonly fixes only the reference: the array and its elements are one instance shared by
		/// every reader. Array.IndexOf(Fields, Field.SwitchGUID) gives 2, and Fields.Length gives
		/// 3.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "ACD_Group_Name", "SwitchGUID" };

		/// <summary>
		/// Every table class nests a type named Field. Bringing two table classes in with using
		/// static makes a bare Field ambiguous, so qualify it as
		/// AcdMemberGroupNameBySwitch.Field.GUID.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ACD_Group_Name = "ACD_Group_Name";
			public const string SwitchGUID = "SwitchGUID";
		}
	}
	#endregion
	#region [ Table::AcdMemberListDetails ]
	/// <summary>
	/// The class name is singular, while TableName is the plural AcdMemberListDetails.
	/// </summary>
	public static class AcdMemberListDetail
	{
		public const string TableName = "AcdMemberListDetails";
		/// <summary>
		/// Seven columns: Array.IndexOf(Fields, Field.Position) gives 2, Directory_Number is at 3
		/// and Is_Primary is last at 6.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "AcdGroupGUID", "Position", "Directory_Number", "Port_Name", "Button_Number", "Is_Primary" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string AcdGroupGUID = "AcdGroupGUID";
			public const string Position = "Position";
			public const string Directory_Number = "Directory_Number";
			public const string Port_Name = "Port_Name";
			public const string Button_Number = "Button_Number";
			public const string Is_Primary = "Is_Primary";
		}
	}
	#endregion
	#region [ Table::ActionCustomization ]
	/// <summary>
	/// ActionKey here has no underscore, while ActionKeyDefinition uses Action_Key. C# string
	/// equality is ordinal, so the two constants never match each other.
	/// </summary>
	public static class ActionCustomization
	{
		public const string TableName = "ActionCustomization";
		/// <summary>
		/// Four columns: Custom_Action_Name at index 2 and Custom_Action_Help at 3 follow the
		/// ActionKey column at 1.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "ActionKey", "Custom_Action_Name", "Custom_Action_Help" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string ActionKey = "ActionKey";
			public const string Custom_Action_Name = "Custom_Action_Name";
			public const string Custom_Action_Help = "Custom_Action_Help";
		}
	}
	#endregion
	#region [ Table::ActionKeyDefinition ]
	/// <summary>
	/// Three columns: GUID, Action_Key and Action_Name.
	/// </summary>
	public static class ActionKeyDefinition
	{
		/// <summary>
		/// The stored name differs from the class name as a whole, with a System_ prefix and
		/// underscores, so it cannot be rebuilt from nameof(ActionKeyDefinition).
		/// </summary>
		public const string TableName = "System_Action_Key_Definition";
		public static readonly string[] Fields = new string[] { "GUID", "Action_Key", "Action_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Action_Key = "Action_Key";
			public const string Action_Name = "Action_Name";
		}
	}
	#endregion
	#region [ Table::ActiveCairsUsers ]
	/// <summary>
	/// Singular class for the plural table ActiveCairsUsers. Its Email_Address has a lower-case m,
	/// unlike the EMail_Address column of the AS5300 classes.
	/// </summary>
	public static class ActiveCairsUser
	{
		public const string TableName = "ActiveCairsUsers";
		/// <summary>
		/// Six columns: User_Name at index 1 has the same string as
		/// ApplicationAccessAttemptLog.Field.User_Name, and Phone_Number is last at 5.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "User_Name", "First_Name", "Last_Name", "Email_Address", "Phone_Number" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string User_Name = "User_Name";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
			public const string Email_Address = "Email_Address";
			public const string Phone_Number = "Phone_Number";
		}
	}
	#endregion
	#region [ Table::ActiveSwitchFeatures ]
	/// <summary>
	/// A two-column list, GUID then Feature_Name, under the plural table name ActiveSwitchFeatures.
	/// </summary>
	public static class ActiveSwitchFeature
	{
		public const string TableName = "ActiveSwitchFeatures";
		public static readonly string[] Fields = new string[] { "GUID", "Feature_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Feature_Name = "Feature_Name";
		}
	}
	#endregion
	#region [ Table::Address_Main ]
	/// <summary>
	/// The _Main suffix exists only on the class: TableName is plain Address.
	/// </summary>
	public static class Address_Main
	{
		public const string TableName = "Address";
		/// <summary>
		/// Nine columns: ZipPlus4 at index 6 sits right after Zip_Postal at 5, and Address_Type is
		/// last at 8, with the same string as AddressType.Field.Address_Type.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Address_Label", "Street", "City", "State_Province", "Zip_Postal", "ZipPlus4", "Country_Region", "Address_Type" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Address_Label = "Address_Label";
			public const string Street = "Street";
			public const string City = "City";
			public const string State_Province = "State_Province";
			public const string Zip_Postal = "Zip_Postal";
			public const string ZipPlus4 = "ZipPlus4";
			public const string Country_Region = "Country_Region";
			public const string Address_Type = "Address_Type";
		}
	}
	#endregion
	#region [ Table::AddressType ]
	/// <summary>
	/// Two columns, GUID and Address_Type. TableName equals the class name.
	/// </summary>
	public static class AddressType
	{
		public const string TableName = "AddressType";
		public static readonly string[] Fields = new string[] { "GUID", "Address_Type" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Address_Type = "Address_Type";
		}
	}
	#endregion
	#region [ Table::AliFileTransfer ]
	/// <summary>
	/// Eleven columns that put Push_ and Connection_ columns beside three Last_Push_ columns.
	/// AliFileTransferLog has a column named AliFileTransferGUID.
	/// </summary>
	public static class AliFileTransfer
	{
		public const string TableName = "AliFileTransfer";
		/// <summary>
		/// Array.IndexOf(Fields, Field.Push_Port) gives 5. The Last_Push_ columns fill indexes 7 to
		/// 9, and Enable_Email_Notifications is last at 10.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Interface911GUID", "PassthroughDeviceGUID", "Connection_Timeout_ms", "Push_Mode", "Push_Port", "E911_Server_IP_Address", "Last_Push_Date_Time", "Last_Push_Record_Count", "Last_Push_Status", "Enable_Email_Notifications" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Interface911GUID = "Interface911GUID";
			public const string PassthroughDeviceGUID = "PassthroughDeviceGUID";
			/// <summary>
			/// The ms suffix is only part of the column name; nothing in this class converts or
			/// checks a unit.
			/// </summary>
			public const string Connection_Timeout_ms = "Connection_Timeout_ms";
			public const string Push_Mode = "Push_Mode";
			public const string Push_Port = "Push_Port";
			public const string E911_Server_IP_Address = "E911_Server_IP_Address";
			public const string Last_Push_Date_Time = "Last_Push_Date_Time";
			public const string Last_Push_Record_Count = "Last_Push_Record_Count";
			public const string Last_Push_Status = "Last_Push_Status";
			public const string Enable_Email_Notifications = "Enable_Email_Notifications";
		}
	}
	#endregion
	#region [ Table::AliFileTransferLog ]
	/// <summary>
	/// Five columns, with Date_Time, Log_Type and Messages after the two key-named columns.
	/// </summary>
	public static class AliFileTransferLog
	{
		public const string TableName = "AliFileTransferLog";
		/// <summary>
		/// Unlike most tables here, the first column is spelled Guid. Array.IndexOf(Fields, "GUID")
		/// returns -1, while Array.IndexOf(Fields, Field.Guid) returns 0.
		/// </summary>
		public static readonly string[] Fields = new string[] { "Guid", "AliFileTransferGUID", "Date_Time", "Log_Type", "Messages" };

		public static class Field
		{
			/// <summary>
			/// There is no Field.GUID in this class, so code copied from a neighbouring table that
			/// names AliFileTransferLog.Field.GUID fails to build.
			/// </summary>
			public const string Guid = "Guid";
			public const string AliFileTransferGUID = "AliFileTransferGUID";
			public const string Date_Time = "Date_Time";
			public const string Log_Type = "Log_Type";
			public const string Messages = "Messages";
		}
	}
	#endregion
	#region [ Table::AppearanceByUser ]
	/// <summary>
	/// Three columns. UserGUID here has no underscore, while ArchiveHistory spells the same idea
	/// User_GUID, so the strings differ.
	/// </summary>
	public static class AppearanceByUser
	{
		public const string TableName = "AppearanceByUser";
		public static readonly string[] Fields = new string[] { "GUID", "UserGUID", "Appearance" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string UserGUID = "UserGUID";
			public const string Appearance = "Appearance";
		}
	}
	#endregion
	#region [ Table::ApplicationAccessAttemptLog ]
	/// <summary>
	/// Six columns. ApplicationKey has no underscore, while ApplicationSecuritySetting uses
	/// Application_Key, so the two constants do not compare equal.
	/// </summary>
	public static class ApplicationAccessAttemptLog
	{
		public const string TableName = "ApplicationAccessAttemptLog";
		/// <summary>
		/// Attempt_Date_and_Time is at index 2, and Was_Attempt_Successful is last at 5.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "ApplicationKey", "Attempt_Date_and_Time", "User_Name", "Location", "Was_Attempt_Successful" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string ApplicationKey = "ApplicationKey";
			public const string Attempt_Date_and_Time = "Attempt_Date_and_Time";
			public const string User_Name = "User_Name";
			public const string Location = "Location";
			public const string Was_Attempt_Successful = "Was_Attempt_Successful";
		}
	}
	#endregion
	#region [ Table::ApplicationEventLog ]
	/// <summary>
	/// Nine columns. Description at index 4 has the same string as
	/// AttachFileType.Field.Description.
	/// </summary>
	public static class ApplicationEventLog
	{
		public const string TableName = "ApplicationEventLog";
		/// <summary>
		/// Log_Date_and_Time is at index 2, Error_Detail at 7, and Log_Level last at 8.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Application_Name", "Log_Date_and_Time", "Message", "Description", "Location_Identifier", "Additional_Information", "Error_Detail", "Log_Level" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Application_Name = "Application_Name";
			public const string Log_Date_and_Time = "Log_Date_and_Time";
			public const string Message = "Message";
			public const string Description = "Description";
			public const string Location_Identifier = "Location_Identifier";
			public const string Additional_Information = "Additional_Information";
			public const string Error_Detail = "Error_Detail";
			public const string Log_Level = "Log_Level";
		}
	}
	#endregion
	#region [ Table::ApplicationSecuritySettings ]
	/// <summary>
	/// 24 columns, under the plural table name ApplicationSecuritySettings.
	/// </summary>
	public static class ApplicationSecuritySetting
	{
		public const string TableName = "ApplicationSecuritySettings";
		/// <summary>
		/// From Minimum_Password_Length at index 6 through Use_Password_Restriction_List at 23. For
		/// example, Array.IndexOf(Fields, Field.Password_Expiration_Days) gives 20 and
		/// Field.Does_Password_Expire gives 19.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Application_Key", "Application_Display_Name", "Security_Configuration_Option", "Maximum_Invalid_Password_Attempts", "Password_Attempt_Window_in_Minutes", "Minimum_Password_Length", "Minimum_Required_Numeric_Password_Characters", "Minimum_Required_Password_Letters", "Minimum_Required_Upper_Case_Password_Letters", "Minimum_Required_Lower_Case_Password_Letters", "Minimum_Required_Password_Symbol_Characters", "Allowed_Password_Symbols", "Password_Strength_Regular_Expression", "Password_Strength_Description", "Additional_Password_Instructions", "Allow_Password_Reset_By_Email", "Require_Administrator_Approval_After_Registration", "Allow_Remember_Password", "Does_Password_Expire", "Password_Expiration_Days", "Minimum_Hours_Before_Next_Password_Change", "Require_Different_Password_than_Previous_Count", "Use_Password_Restriction_List" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Application_Key = "Application_Key";
			public const string Application_Display_Name = "Application_Display_Name";
			public const string Security_Configuration_Option = "Security_Configuration_Option";
			public const string Maximum_Invalid_Password_Attempts = "Maximum_Invalid_Password_Attempts";
			public const string Password_Attempt_Window_in_Minutes = "Password_Attempt_Window_in_Minutes";
			public const string Minimum_Password_Length = "Minimum_Password_Length";
			public const string Minimum_Required_Numeric_Password_Characters = "Minimum_Required_Numeric_Password_Characters";
			public const string Minimum_Required_Password_Letters = "Minimum_Required_Password_Letters";
			public const string Minimum_Required_Upper_Case_Password_Letters = "Minimum_Required_Upper_Case_Password_Letters";
			public const string Minimum_Required_Lower_Case_Password_Letters = "Minimum_Required_Lower_Case_Password_Letters";
			public const string Minimum_Required_Password_Symbol_Characters = "Minimum_Required_Password_Symbol_Characters";
			public const string Allowed_Password_Symbols = "Allowed_Password_Symbols";
			/// <summary>
			/// Only the column name: this class neither holds nor compiles the pattern stored in
			/// that column.
			/// </summary>
			public const string Password_Strength_Regular_Expression = "Password_Strength_Regular_Expression";
			public const string Password_Strength_Description = "Password_Strength_Description";
			public const string Additional_Password_Instructions = "Additional_Password_Instructions";
			public const string Allow_Password_Reset_By_Email = "Allow_Password_Reset_By_Email";
			public const string Require_Administrator_Approval_After_Registration = "Require_Administrator_Approval_After_Registration";
			public const string Allow_Remember_Password = "Allow_Remember_Password";
			public const string Does_Password_Expire = "Does_Password_Expire";
			public const string Password_Expiration_Days = "Password_Expiration_Days";
			public const string Minimum_Hours_Before_Next_Password_Change = "Minimum_Hours_Before_Next_Password_Change";
			public const string Require_Different_Password_than_Previous_Count = "Require_Different_Password_than_Previous_Count";
			public const string Use_Password_Restriction_List = "Use_Password_Restriction_List";
		}
	}
	#endregion
	#region [ Table::ArchiveAggregateList ]
	/// <summary>
	/// No GUID column: the four columns are Call_Type and three Total_ columns, so
	/// Array.IndexOf(Fields, "GUID") returns -1 and code expecting a key in every table finds none.
	/// </summary>
	public static class ArchiveAggregateList
	{
		public const string TableName = "ArchiveAggregateList";
		/// <summary>
		/// Call_Type at index 0 has the same string as ArchiveHistory.Field.Call_Type.
		/// Total_Duration is last at 3.
		/// </summary>
		public static readonly string[] Fields = new string[] { "Call_Type", "Total_Calls", "Total_Cost", "Total_Duration" };

		public static class Field
		{
			public const string Call_Type = "Call_Type";
			public const string Total_Calls = "Total_Calls";
			public const string Total_Cost = "Total_Cost";
			public const string Total_Duration = "Total_Duration";
		}
	}
	#endregion
	#region [ Table::ArchiveHistory ]
	/// <summary>
	/// Twelve columns. User_GUID keeps an underscore, unlike UserGUID in AppearanceByUser.
	/// </summary>
	public static class ArchiveHistory
	{
		public const string TableName = "ArchiveHistory";
		/// <summary>
		/// Call_Type is at index 5, From_Date and To_Date at 6 and 7, and Status and Error_Message
		/// close the list at 10 and 11.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "User_GUID", "Is_Archive", "Archive_Date", "Number_Of_Records", "Call_Type", "From_Date", "To_Date", "Is_Aggregated", "Elapsed_Time", "Status", "Error_Message" };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string User_GUID = "User_GUID";
			public const string Is_Archive = "Is_Archive";
			public const string Archive_Date = "Archive_Date";
			public const string Number_Of_Records = "Number_Of_Records";
			public const string Call_Type = "Call_Type";
			public const string From_Date = "From_Date";
			public const string To_Date = "To_Date";
			public const string Is_Aggregated = "Is_Aggregated";
			public const string Elapsed_Time = "Elapsed_Time";
			public const string Status = "Status";
			public const string Error_Message = "Error_Message";
		}
	}
	#endregion
	#region [ Table::AS5300AccountingView ]
	/// <summary>
	/// Twelve columns that carry name columns such as Organization_Name and Switch_Name rather than
	/// GUIDs. Domain, Type, First_Name and Last_Name repeat strings from AS5300Phone.
	/// </summary>
	public static class AS5300AccountingView
	{
		public const string TableName = "AS5300AccountingView";
		/// <summary>
		/// Billing_Start_Date and Billing_End_Date are at indexes 5 and 6, Switch_Name at 7, and
		/// Last_Name last at 11.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Directory_Number", "Organization_Name", "Account_Number", "Site", "Billing_Start_Date", "Billing_End_Date", "Switch_Name", "Domain", "Type", "First_Name", "Last_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Directory_Number = "Directory_Number";
			public const string Organization_Name = "Organization_Name";
			public const string Account_Number = "Account_Number";
			public const string Site = "Site";
			public const string Billing_Start_Date = "Billing_Start_Date";
			public const string Billing_End_Date = "Billing_End_Date";
			public const string Switch_Name = "Switch_Name";
			public const string Domain = "Domain";
			public const string Type = "Type";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
		}
	}
	#endregion
	#region [ Table::AS5300APICache ]
	/// <summary>
	/// Four columns. JSONObjectData at index 2 sits between the two time columns, so
	/// Last_Compare_Time is last at 3.
	/// </summary>
	public static class AS5300APICache
	{
		public const string TableName = "AS5300APICache";
		public static readonly string[] Fields = new string[] { "GUID", "Last_Sync_Time", "JSONObjectData", "Last_Compare_Time" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Last_Sync_Time = "Last_Sync_Time";
			public const string JSONObjectData = "JSONObjectData";
			public const string Last_Compare_Time = "Last_Compare_Time";
		}
	}
	#endregion
	#region [ Table::AS5300ConnectivityView ]
	/// <summary>
	/// Sixteen columns. Building_Name and Directory_Building_Name are distinct strings at indexes 2
	/// and 3.
	/// </summary>
	public static class AS5300ConnectivityView
	{
		public const string TableName = "AS5300ConnectivityView";
		/// <summary>
		/// The Connectivity_Misc_ columns take indexes 8 to 10. Switch_Name is last at 15, unlike
		/// AS5300AccountingView, where it sits at 7.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Directory_Number", "Building_Name", "Directory_Building_Name", "Alternate_Location", "Floor", "Room", "Jack", "Connectivity_Misc_1", "Connectivity_Misc_2", "Connectivity_Misc_3", "Domain", "Type", "First_Name", "Last_Name", "Switch_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Directory_Number = "Directory_Number";
			public const string Building_Name = "Building_Name";
			public const string Directory_Building_Name = "Directory_Building_Name";
			public const string Alternate_Location = "Alternate_Location";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Jack = "Jack";
			public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
			public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
			public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
			public const string Domain = "Domain";
			public const string Type = "Type";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
			public const string Switch_Name = "Switch_Name";
		}
	}
	#endregion
	#region [ Table::AS5300EquipmentServicesView ]
	/// <summary>
	/// Fifteen columns with no Domain or Type, unlike the other two AS5300 view classes.
	/// EquipmentServiceType has no underscores, while Equipment_Name does.
	/// </summary>
	public static class AS5300EquipmentServicesView
	{
		public const string TableName = "AS5300EquipmentServicesView";
		/// <summary>
		/// The two Adjusted_ cost columns are at indexes 8 and 9, Install_Date and Delete_Date at
		/// 10 and 11, and Notes last at 14.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Switch_Name", "First_Name", "Last_Name", "Directory_Number", "EquipmentServiceType", "Equipment_Name", "Quantity", "Adjusted_One_Time_Cost", "Adjusted_Recurring_Cost", "Install_Date", "Delete_Date", "Serial_Number", "Location", "Notes" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Switch_Name = "Switch_Name";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
			public const string Directory_Number = "Directory_Number";
			public const string EquipmentServiceType = "EquipmentServiceType";
			public const string Equipment_Name = "Equipment_Name";
			public const string Quantity = "Quantity";
			public const string Adjusted_One_Time_Cost = "Adjusted_One_Time_Cost";
			public const string Adjusted_Recurring_Cost = "Adjusted_Recurring_Cost";
			public const string Install_Date = "Install_Date";
			public const string Delete_Date = "Delete_Date";
			public const string Serial_Number = "Serial_Number";
			public const string Location = "Location";
			public const string Notes = "Notes";
		}
	}
	#endregion
	#region [ Table::AS5300MenuList ]
	/// <summary>
	/// Twenty-one columns. It holds SwitchGUID and OrganizationGUID beside Switch_Name,
	/// Organization_Name and Organization_Path. It has NumberPlan where AS5300Phone has
	/// NumberPlanListingGuid.
	/// </summary>
	public static class AS5300MenuList
	{
		public const string TableName = "AS5300MenuList";
		/// <summary>
		/// AS5300_Misc_1 to AS5300_Misc_5 take indexes 15 to 19, and Publishing is last at 20.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Switch_Name", "OrganizationGUID", "Organization_Name", "Organization_Path", "User_Directory_Number", "NumberPlan", "First_Name", "Last_Name", "EMail_Address", "Domain", "Type", "AS5300_Port", "AS5300_Call_Pickup_Group", "AS5300_Misc_1", "AS5300_Misc_2", "AS5300_Misc_3", "AS5300_Misc_4", "AS5300_Misc_5", "Publishing" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Switch_Name = "Switch_Name";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string User_Directory_Number = "User_Directory_Number";
			public const string NumberPlan = "NumberPlan";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
			/// <summary>
			/// Capital M: this value equals AS5300Phone.Field.EMail_Address but not
			/// ActiveCairsUser.Field.Email_Address under C#'s ordinal string equality.
			/// </summary>
			public const string EMail_Address = "EMail_Address";
			public const string Domain = "Domain";
			public const string Type = "Type";
			public const string AS5300_Port = "AS5300_Port";
			public const string AS5300_Call_Pickup_Group = "AS5300_Call_Pickup_Group";
			public const string AS5300_Misc_1 = "AS5300_Misc_1";
			public const string AS5300_Misc_2 = "AS5300_Misc_2";
			public const string AS5300_Misc_3 = "AS5300_Misc_3";
			public const string AS5300_Misc_4 = "AS5300_Misc_4";
			public const string AS5300_Misc_5 = "AS5300_Misc_5";
			public const string Publishing = "Publishing";
		}
	}
	#endregion
	#region [ Table::AS5300Phone ]
	/// <summary>
	/// Nineteen columns. It shares AS5300_Port, AS5300_Call_Pickup_Group, the five AS5300_Misc_
	/// columns and Publishing with AS5300MenuList. It has SiteGUID, which the menu list lacks.
	/// </summary>
	public static class AS5300Phone
	{
		public const string TableName = "AS5300Phone";
		/// <summary>
		/// The order differs from AS5300MenuList: Domain and Type are at indexes 2 and 3 here and
		/// 11 and 12 there, so look columns up by name, not by a position taken from the other
		/// class.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Domain", "Type", "User_Directory_Number", "NumberPlanListingGuid", "First_Name", "Last_Name", "EMail_Address", "AS5300_Port", "AS5300_Call_Pickup_Group", "AS5300_Misc_1", "AS5300_Misc_2", "AS5300_Misc_3", "AS5300_Misc_4", "AS5300_Misc_5", "SiteGUID", "OrganizationGUID", "Publishing" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Domain = "Domain";
			public const string Type = "Type";
			public const string User_Directory_Number = "User_Directory_Number";
			/// <summary>
			/// Ends in Guid, not GUID, so Array.IndexOf(Fields, "NumberPlanListingGUID") returns
			/// -1.
			/// </summary>
			public const string NumberPlanListingGuid = "NumberPlanListingGuid";
			public const string First_Name = "First_Name";
			public const string Last_Name = "Last_Name";
			public const string EMail_Address = "EMail_Address";
			public const string AS5300_Port = "AS5300_Port";
			public const string AS5300_Call_Pickup_Group = "AS5300_Call_Pickup_Group";
			public const string AS5300_Misc_1 = "AS5300_Misc_1";
			public const string AS5300_Misc_2 = "AS5300_Misc_2";
			public const string AS5300_Misc_3 = "AS5300_Misc_3";
			public const string AS5300_Misc_4 = "AS5300_Misc_4";
			public const string AS5300_Misc_5 = "AS5300_Misc_5";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Publishing = "Publishing";
		}
	}
	#endregion
	#region [ Table::As5300PhoneBookLookup ]
	/// <summary>
	/// Class and table names begin As5300, not AS5300 as in the classes above, and TableName keeps
	/// that mixed case.
	/// </summary>
	public static class As5300PhoneBookLookup
	{
		public const string TableName = "As5300PhoneBookLookup"; 
        /// <summary>
        /// Thirteen columns. The spare columns are Set_Misc_1 to Set_Misc_5 at indexes 8 to 12, not
        /// the AS5300_Misc_ names. Personnel and BuildingGUID appear in no other class here.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SiteGUID", "OrganizationGUID", "Directory_Number", "Personnel", "BuildingGUID", "Room", "Publishing", "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Directory_Number = "Directory_Number";
			public const string Personnel = "Personnel";
			public const string BuildingGUID = "BuildingGUID";
			public const string Room = "Room";
			public const string Publishing = "Publishing";
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
        }
	}
	#endregion
	#region [ Table::AssignedInvReport ]
	/// <summary>
	/// The longest list in this file, at 25 columns. Many of its names repeat those of the
	/// AssignedInvReport classes below, but it has Technician where the item class has
	/// TechnicianGUID, and it alone has Order_or_Ticket_Number.
	/// </summary>
	public static class AssignedInvReport
	{
		public const string TableName = "AssignedInvReport";
		/// <summary>
		/// Account_Number through Fiscal_Year take indexes 18 to 23, in the same order as indexes 1
		/// to 6 of AssignedInvReportEquipmentServiceBilled.Fields. WorkOrderGUID is last at 24.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "SiteGUID", "Site", "Equipment_Name", "Serial_Number", "Item_Number_or_Name", "Item_Delete_Date", "Item_Type", "Quantity", "One_Time_Cost", "Recurring_Cost", "Order_or_Ticket_Number", "Technician", "Category", "Billable_Cost_Type_Name", "TypeOfServiceGUID", "Install_Date", "Delete_Date", "Account_Number", "Bill_From_Date", "Bill_To_Date", "Billed_One_Time_Charge", "Billed_Recurring_Charge", "Fiscal_Year", "WorkOrderGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string Equipment_Name = "Equipment_Name";
			public const string Serial_Number = "Serial_Number";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Delete_Date = "Item_Delete_Date";
			public const string Item_Type = "Item_Type";
			public const string Quantity = "Quantity";
			public const string One_Time_Cost = "One_Time_Cost";
			public const string Recurring_Cost = "Recurring_Cost";
			public const string Order_or_Ticket_Number = "Order_or_Ticket_Number";
			public const string Technician = "Technician";
			public const string Category = "Category";
			public const string Billable_Cost_Type_Name = "Billable_Cost_Type_Name";
			public const string TypeOfServiceGUID = "TypeOfServiceGUID";
			public const string Install_Date = "Install_Date";
			public const string Delete_Date = "Delete_Date";
			public const string Account_Number = "Account_Number";
			public const string Bill_From_Date = "Bill_From_Date";
			public const string Bill_To_Date = "Bill_To_Date";
			public const string Billed_One_Time_Charge = "Billed_One_Time_Charge";
			public const string Billed_Recurring_Charge = "Billed_Recurring_Charge";
			public const string Fiscal_Year = "Fiscal_Year";
			public const string WorkOrderGUID = "WorkOrderGUID";
		}
	}
	#endregion
	#region [ Table::AssignedInvReportEquipmentServiceBilled ]
	/// <summary>
	/// No GUID column. The first column, EquipmentServiceAssignedItemGUID, has the same string as a
	/// column of AssignedInvReportEquipmentServiceItem and of AssignedInvReportWorkOrder.
	/// </summary>
	public static class AssignedInvReportEquipmentServiceBilled
	{
		public const string TableName = "AssignedInvReportEquipmentServiceBilled";
		/// <summary>
		/// Seven columns: index 0 is the item key, and indexes 1 to 6 are the billing columns that
		/// AssignedInvReport also lists.
		/// </summary>
		public static readonly string[] Fields = new string[] { "EquipmentServiceAssignedItemGUID", "Account_Number", "Bill_From_Date", "Bill_To_Date", "Billed_One_Time_Charge", "Billed_Recurring_Charge", "Fiscal_Year" };

		public static class Field
		{
			public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
			public const string Account_Number = "Account_Number";
			public const string Bill_From_Date = "Bill_From_Date";
			public const string Bill_To_Date = "Bill_To_Date";
			public const string Billed_One_Time_Charge = "Billed_One_Time_Charge";
			public const string Billed_Recurring_Charge = "Billed_Recurring_Charge";
			public const string Fiscal_Year = "Fiscal_Year";
		}
	}
	#endregion
	#region [ Table::AssignedInvReportEquipmentServiceItem ]
	/// <summary>
	/// Nineteen columns. Besides its own GUID, it carries EquipmentServiceAssignedItemGUID and
	/// BilledAssignmentGUID at indexes 3 and 4.
	/// </summary>
	public static class AssignedInvReportEquipmentServiceItem
	{
		public const string TableName = "AssignedInvReportEquipmentServiceItem";
		/// <summary>
		/// Item_Type is at index 16 here but 7 in AssignedInvReport.Fields, so positions must not
		/// be reused across the two classes.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "SiteGUID", "Site", "EquipmentServiceAssignedItemGUID", "BilledAssignmentGUID", "Equipment_Name", "Serial_Number", "Item_Number_or_Name", "Item_Delete_Date", "Quantity", "Category", "Billable_Cost_Type_Name", "TypeOfServiceGUID", "Install_Date", "Delete_Date", "TechnicianGUID", "Item_Type", "One_Time_Cost", "Recurring_Cost" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
			public const string BilledAssignmentGUID = "BilledAssignmentGUID";
			public const string Equipment_Name = "Equipment_Name";
			public const string Serial_Number = "Serial_Number";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Delete_Date = "Item_Delete_Date";
			public const string Quantity = "Quantity";
			public const string Category = "Category";
			public const string Billable_Cost_Type_Name = "Billable_Cost_Type_Name";
			public const string TypeOfServiceGUID = "TypeOfServiceGUID";
			public const string Install_Date = "Install_Date";
			public const string Delete_Date = "Delete_Date";
			public const string TechnicianGUID = "TechnicianGUID";
			public const string Item_Type = "Item_Type";
			public const string One_Time_Cost = "One_Time_Cost";
			public const string Recurring_Cost = "Recurring_Cost";
		}
	}
	#endregion
	#region [ Table::AssignedInvReportWorkOrders ]
	/// <summary>
	/// Singular class for the plural table AssignedInvReportWorkOrders. It has just two columns and
	/// no GUID.
	/// </summary>
	public static class AssignedInvReportWorkOrder
	{
		public const string TableName = "AssignedInvReportWorkOrders";
		/// <summary>
		/// Index 0 is EquipmentServiceAssignedItemGUID and index 1 is WorkOrderGUID, the same
		/// string as AssignedInvReport.Field.WorkOrderGUID.
		/// </summary>
		public static readonly string[] Fields = new string[] { "EquipmentServiceAssignedItemGUID", "WorkOrderGUID" };

		public static class Field
		{
			public const string EquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
			public const string WorkOrderGUID = "WorkOrderGUID";
		}
	}
	#endregion
	#region [ Table::Assignment ]
	/// <summary>
	/// Eight columns. Beside SegmentGUID there are four set key columns (SetGUID, CiscoSetGUID,
	/// AS5300SetGUID, StandardSetGUID) and StandardDirectoryGUID.
	/// </summary>
	public static class Assignment
	{
		public const string TableName = "Assignment";
        /// <summary>
        /// SegmentGUID is at index 1, the set keys at 2 to 4 and 6, StandardDirectoryGUID at 5, and
        /// Connection_Sequence last at 7.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SegmentGUID", "SetGUID", "CiscoSetGUID", "AS5300SetGUID", "StandardDirectoryGUID", "StandardSetGUID", "Connection_Sequence" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SegmentGUID = "SegmentGUID";
			public const string SetGUID = "SetGUID";
			public const string CiscoSetGUID = "CiscoSetGUID";
			public const string AS5300SetGUID = "AS5300SetGUID";
			public const string StandardDirectoryGUID = "StandardDirectoryGUID";
			public const string StandardSetGUID = "StandardSetGUID";
			public const string Connection_Sequence = "Connection_Sequence";
		}
	}
	#endregion
	#region [ Table::AssignmentList ]
	/// <summary>
	/// Five columns. Item_Number_or_Name and Item_Type match strings in AssignedInvReport. Port
	/// here differs from Port_Name in AssignmentListByType.
	/// </summary>
	public static class AssignmentList
	{
		public const string TableName = "AssignmentList";
		public static readonly string[] Fields = new string[] { "GUID", "Item_Number_or_Name", "Item_Type", "Port", "Local_Circuit_ID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Type = "Item_Type";
			public const string Port = "Port";
			public const string Local_Circuit_ID = "Local_Circuit_ID";
		}
	}
	#endregion
	#region [ Table::AssignmentListByPath ]
	/// <summary>
	/// No GUID column. PathGUID and AssignmentGUID are at indexes 0 and 1, and the last three
	/// columns repeat AssignmentList's names.
	/// </summary>
	public static class AssignmentListByPath
	{
		public const string TableName = "AssignmentListByPath";
		public static readonly string[] Fields = new string[] { "PathGUID", "AssignmentGUID", "Item_Number_or_Name", "Item_Type", "Port" };

		public static class Field
		{
			public const string PathGUID = "PathGUID";
			public const string AssignmentGUID = "AssignmentGUID";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Type = "Item_Type";
			public const string Port = "Port";
		}
	}
	#endregion
	#region [ Table::AssignmentListByType ]
	/// <summary>
	/// Nine columns that pair a key with a name column twice, CircuitGUID with Circuit_Name and
	/// PortGUID with Port_Name. Segment_Number and Directory_Number are at indexes 5 and 6.
	/// </summary>
	public static class AssignmentListByType
	{
		public const string TableName = "AssignmentListByType";
		public static readonly string[] Fields = new string[] { "GUID", "SetGUID", "SegmentGUID", "CircuitGUID", "Circuit_Name", "Segment_Number", "Directory_Number", "Port_Name", "PortGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SetGUID = "SetGUID";
			public const string SegmentGUID = "SegmentGUID";
			public const string CircuitGUID = "CircuitGUID";
			public const string Circuit_Name = "Circuit_Name";
			public const string Segment_Number = "Segment_Number";
			public const string Directory_Number = "Directory_Number";
			public const string Port_Name = "Port_Name";
			public const string PortGUID = "PortGUID";
		}
	}
	#endregion
	#region [ Table::AttachFileType ]
	/// <summary>
	/// Three columns: GUID, Extension and Description.
	/// </summary>
	public static class AttachFileType
	{
		public const string TableName = "AttachFileType";
		public static readonly string[] Fields = new string[] { "GUID", "Extension", "Description" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Extension = "Extension";
			public const string Description = "Description";
		}
	}
	#endregion
	#region [ Table::AuthorizationCode ]
	/// <summary>
	/// Nineteen columns. SwitchCOSGuid and SwitchCORGuid end in Guid while ClassOfServiceGUID and
	/// ClassOfRestrictionGUID end in GUID, so the endings differ as well as the prefixes.
	/// </summary>
	public static class AuthorizationCode
	{
		public const string TableName = "AuthorizationCode";
		/// <summary>
		/// Months_Before_Reuse and Expiration_Date are at indexes 10 and 11, Miscellaneous_1 to
		/// Miscellaneous_5 at 12 to 16, and Sent_To_Switch and Withdraw_From_Switch at 17 and 18.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Authorization_Code", "SwitchGUID", "BillingAccountGUID", "OrganizationGUID", "SubscriberGUID", "ClassOfServiceGUID", "ClassOfRestrictionGUID", "SwitchCOSGuid", "SwitchCORGuid", "Months_Before_Reuse", "Expiration_Date", "Miscellaneous_1", "Miscellaneous_2", "Miscellaneous_3", "Miscellaneous_4", "Miscellaneous_5", "Sent_To_Switch", "Withdraw_From_Switch" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Authorization_Code = "Authorization_Code";
			public const string SwitchGUID = "SwitchGUID";
			public const string BillingAccountGUID = "BillingAccountGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string ClassOfServiceGUID = "ClassOfServiceGUID";
			public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
			public const string SwitchCOSGuid = "SwitchCOSGuid";
			public const string SwitchCORGuid = "SwitchCORGuid";
			public const string Months_Before_Reuse = "Months_Before_Reuse";
			public const string Expiration_Date = "Expiration_Date";
			public const string Miscellaneous_1 = "Miscellaneous_1";
			public const string Miscellaneous_2 = "Miscellaneous_2";
			public const string Miscellaneous_3 = "Miscellaneous_3";
			public const string Miscellaneous_4 = "Miscellaneous_4";
			public const string Miscellaneous_5 = "Miscellaneous_5";
			public const string Sent_To_Switch = "Sent_To_Switch";
			public const string Withdraw_From_Switch = "Withdraw_From_Switch";
		}
	}
	#endregion
	#region [ Table::AuthorizationCodeDeleted ]
	/// <summary>
	/// Twenty-one columns. The first 19 stand position by position against AuthorizationCode's,
	/// using non-GUID names such as Switch_Name and Account_Number. User_Name and Delete_Date are
	/// added at the end.
	/// </summary>
	public static class AuthorizationCodeDeleted
	{
		public const string TableName = "AuthorizationCodeDeleted";
		/// <summary>
		/// Index 2 is SwitchGUID in AuthorizationCode.Fields and Switch_Name here. Indexes 6 to 9
		/// hold the four Class_Of_ columns. User_Name is at 19 and Delete_Date at 20.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Authorization_Code", "Switch_Name", "Account_Number", "Organization", "Subscriber", "Class_Of_Service_Name", "Class_Of_Restriction_Name", "Class_Of_Service", "Class_Of_Restriction", "Months_Before_Reuse", "Expiration_Date", "Miscellaneous_1", "Miscellaneous_2", "Miscellaneous_3", "Miscellaneous_4", "Miscellaneous_5", "Sent_To_Switch", "Withdraw_From_Switch", "User_Name", "Delete_Date" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Authorization_Code = "Authorization_Code";
			public const string Switch_Name = "Switch_Name";
			public const string Account_Number = "Account_Number";
			public const string Organization = "Organization";
			public const string Subscriber = "Subscriber";
			public const string Class_Of_Service_Name = "Class_Of_Service_Name";
			public const string Class_Of_Restriction_Name = "Class_Of_Restriction_Name";
			public const string Class_Of_Service = "Class_Of_Service";
			public const string Class_Of_Restriction = "Class_Of_Restriction";
			public const string Months_Before_Reuse = "Months_Before_Reuse";
			public const string Expiration_Date = "Expiration_Date";
			public const string Miscellaneous_1 = "Miscellaneous_1";
			public const string Miscellaneous_2 = "Miscellaneous_2";
			public const string Miscellaneous_3 = "Miscellaneous_3";
			public const string Miscellaneous_4 = "Miscellaneous_4";
			public const string Miscellaneous_5 = "Miscellaneous_5";
			public const string Sent_To_Switch = "Sent_To_Switch";
			public const string Withdraw_From_Switch = "Withdraw_From_Switch";
			public const string User_Name = "User_Name";
			public const string Delete_Date = "Delete_Date";
		}
	}
	#endregion
	#region [ Table::AuthorizedApp ]
	/// <summary>
	/// Three columns. Name has the same string as AutomaticCallDistributionGroup.Field.Name, and
	/// Authorized is last at index 2.
	/// </summary>
	public static class AuthorizedApp
	{
		public const string TableName = "AuthorizedApp";
		public static readonly string[] Fields = new string[] { "GUID", "Name", "Authorized" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Name = "Name";
			public const string Authorized = "Authorized";
		}
	}
	#endregion
	#region [ Table::AutomaticCallDistributionGroup ]
	/// <summary>
	/// Four columns. SwitchGUID matches AcdMemberGroupNameBySwitch.Field.SwitchGUID, but the group
	/// name column is Name here and ACD_Group_Name there.
	/// </summary>
	public static class AutomaticCallDistributionGroup
	{
		public const string TableName = "AutomaticCallDistributionGroup";
		/// <summary>
		/// Distribution_Type is last at index 3, after SwitchGUID at 2.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Name", "SwitchGUID", "Distribution_Type" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Name = "Name";
			public const string SwitchGUID = "SwitchGUID";
			public const string Distribution_Type = "Distribution_Type";
		}
	}
	#endregion
}
