/*
 * Maps database tables and views to C# names. Each static class pairs a TableName constant with a
 * Fields array of column names and a nested Field class holding one string constant per column, so
 * query-building code can name schema objects without loose literals. The file holds no mutable
 * state and no methods, so no call order applies. TableName and the Field members are const, which
 * the compiler copies into each calling assembly, while each Fields array is a static readonly
 * value built at run time when its class is first used. Several classes describe variants of
 * another class's columns, and their column order differs, so an index into one Fields array does
 * not carry over to another.
 */
namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// Describes sync rows for hunt group members; apart from the five bookkeeping columns, each
	/// reference column comes in a pair, a plain GUID column and the same name with a _CAIRS
	/// suffix.
	/// </summary>
	public static class SwitchHuntGroupMemberDataSyncHiPath
	{
		/// <summary>
		/// A const, so the compiler copies this string into every assembly that reads it; renaming
		/// the table means rebuilding those assemblies too, not just this library.
		/// </summary>
		public const string TableName = "SwitchHuntGroupMemberDataSyncHiPath";

		/// <summary>
		/// Lists all 11 columns in the same order as the Field constants below. The readonly
		/// modifier only stops the field from being pointed at another array; the elements can
		/// still be overwritten, and any write would change the shared list seen by every other
		/// caller.
		/// </summary>
		public readonly static string[] Fields = { "GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "SwitchHuntGroupMemberHiPathGUID", "SwitchHuntGroupMemberHiPathGUID_CAIRS", "SwitchHuntGroupGUID", "SwitchHuntGroupGUID_CAIRS", "DirectoryLineGUID", "DirectoryLineGUID_CAIRS" };

		/// <summary>
		/// Gives one constant per column so callers can write Field.Status instead of the literal;
		/// each value equals its member name exactly, and that string must match the database
		/// column character for character.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string SyncProjectGUID = "SyncProjectGUID";
			public const string Processing_State = "Processing_State";
			public const string Record_State = "Record_State";
			public const string Status = "Status";
			public const string SwitchHuntGroupMemberHiPathGUID = "SwitchHuntGroupMemberHiPathGUID";
			/// <summary>
			/// Pairs with SwitchHuntGroupMemberHiPathGUID; the _CAIRS variant is a separate column,
			/// so reading one does not fill the other.
			/// </summary>
			public const string SwitchHuntGroupMemberHiPathGUID_CAIRS = "SwitchHuntGroupMemberHiPathGUID_CAIRS";
			public const string SwitchHuntGroupGUID = "SwitchHuntGroupGUID";
			public const string SwitchHuntGroupGUID_CAIRS = "SwitchHuntGroupGUID_CAIRS";
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string DirectoryLineGUID_CAIRS = "DirectoryLineGUID_CAIRS";

		}
	}

	/// <summary>
	/// Holds only three columns, the row GUID and its two links, the plain GUID counterparts of the
	/// first reference columns of the sync table above.
	/// </summary>
	public static class SwitchHuntGroupMemberHiPath
	{
		public const string TableName = "SwitchHuntGroupMemberHiPath";

		public readonly static string[] Fields = { "GUID", "SwitchHuntGroupGUID", "DirectoryLineGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchHuntGroupGUID = "SwitchHuntGroupGUID";
			public const string DirectoryLineGUID = "DirectoryLineGUID";

		}
	}

	/// <summary>
	/// Differs from the HiPath member table: here the group link is DirectoryHuntGroupGUID rather
	/// than SwitchHuntGroupGUID, and Position and Hunt_Group_Member are added.
	/// </summary>
	public static class SwitchHuntGroupMemberView
	{
		public const string TableName = "SwitchHuntGroupMemberView";

		/// <summary>
		/// Hunt_Group_Member also appears in SwitchHuntGroupView, so a join of the two views
		/// returns that name twice unless the query aliases one.
		/// </summary>
		public readonly static string[] Fields = { "GUID", "DirectoryHuntGroupGUID", "DirectoryLineGUID", "Position", "Hunt_Group_Member" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string DirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string Position = "Position";
			public const string Hunt_Group_Member = "Hunt_Group_Member";

		}
	}

	/// <summary>
	/// Links a hunt group view row to a switch, a directory line and a number plan listing through
	/// three GUID columns.
	/// </summary>
	public static class SwitchHuntGroupView
	{
		public const string TableName = "SwitchHuntGroupView";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "DirectoryLineGUID", "NumberPlanListingGUID", "Hunt_Group_Member" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
			public const string Hunt_Group_Member = "Hunt_Group_Member";

		}
	}

	public static class SwitchLineClassCode
	{
		/// <summary>
		/// The table name uses underscores, Switch_Line_Class_Code, while the class name has none,
		/// so code must read TableName rather than building the name from the class name.
		/// </summary>
		public const string TableName = "Switch_Line_Class_Code";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "Line_Class_Code", "ClassOfServiceGUID", "ClassOfRestrictionGUID", "Set_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Line_Class_Code = "Line_Class_Code";
			public const string ClassOfServiceGUID = "ClassOfServiceGUID";
			public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
			public const string Set_Name = "Set_Name";

		}
	}

	/// <summary>
	/// The class is named SwitchList, but TableName points at SwitchView, so any query built from
	/// it reads that view.
	/// </summary>
	public static class SwitchList
	{
		public const string TableName = "SwitchView";

		/// <summary>
		/// Holds 13 columns. GUID is at index 0 here, but the site-based variants below put
		/// SiteGUID first, so code that reads columns by position has to use the matching array.
		/// </summary>
		public readonly static string[] Fields = { "GUID", "Switch_Name", "Cache_Behavior_for_API", "Software_Load", "Manufacturer", "Switch_Type", "Use_Routing", "SoftwareLoadGUID", "DSN_Trunk_Route", "Commercial_Trunk_Route", "Message_Trunk_Route", "Install_Date", "API_Query_Result_Limit" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Switch_Name = "Switch_Name";
			public const string Cache_Behavior_for_API = "Cache_Behavior_for_API";
			public const string Software_Load = "Software_Load";
			public const string Manufacturer = "Manufacturer";
			public const string Switch_Type = "Switch_Type";
			public const string Use_Routing = "Use_Routing";
			public const string SoftwareLoadGUID = "SoftwareLoadGUID";
			public const string DSN_Trunk_Route = "DSN_Trunk_Route";
			public const string Commercial_Trunk_Route = "Commercial_Trunk_Route";
			public const string Message_Trunk_Route = "Message_Trunk_Route";
			public const string Install_Date = "Install_Date";
			public const string API_Query_Result_Limit = "API_Query_Result_Limit";

		}
	}

	/// <summary>
	/// Repeats all 13 SwitchList columns with SiteGUID added at the front, making 14. For example,
	/// Switch_Name sits at index 1 in SwitchList and at index 2 here.
	/// </summary>
	public static class SwitchListBySite
	{
		public const string TableName = "SwitchListBySite";

		/// <summary>
		/// Switch_Name, Manufacturer and the other switch columns keep the relative order they have
		/// in SwitchList; only the leading SiteGUID shifts each index by one.
		/// </summary>
		public readonly static string[] Fields = { "SiteGUID", "GUID", "Switch_Name", "Cache_Behavior_for_API", "Software_Load", "Manufacturer", "Switch_Type", "Use_Routing", "SoftwareLoadGUID", "DSN_Trunk_Route", "Commercial_Trunk_Route", "Message_Trunk_Route", "Install_Date", "API_Query_Result_Limit" };

		public static class Field
		{
			public const string SiteGUID = "SiteGUID";
			public const string GUID = "GUID";
			public const string Switch_Name = "Switch_Name";
			public const string Cache_Behavior_for_API = "Cache_Behavior_for_API";
			public const string Software_Load = "Software_Load";
			public const string Manufacturer = "Manufacturer";
			public const string Switch_Type = "Switch_Type";
			public const string Use_Routing = "Use_Routing";
			public const string SoftwareLoadGUID = "SoftwareLoadGUID";
			public const string DSN_Trunk_Route = "DSN_Trunk_Route";
			public const string Commercial_Trunk_Route = "Commercial_Trunk_Route";
			public const string Message_Trunk_Route = "Message_Trunk_Route";
			public const string Install_Date = "Install_Date";
			public const string API_Query_Result_Limit = "API_Query_Result_Limit";

		}
	}

	public static class SwitchListBySiteName
	{
		/// <summary>
		/// Targets SwitchSiteNameView, a name unlike both the class name and the SwitchListBySite
		/// table, so the two site variants read different objects.
		/// </summary>
		public const string TableName = "SwitchSiteNameView";

		/// <summary>
		/// Holds 15 columns: the 14 of SwitchListBySite plus Site, with Manufacturer and
		/// Switch_Type moved to the end. Manufacturer is at index 4 in SwitchList but at index 13
		/// here.
		/// </summary>
		public readonly static string[] Fields = { "SiteGUID", "Site", "GUID", "Switch_Name", "Cache_Behavior_for_API", "Software_Load", "Use_Routing", "SoftwareLoadGUID", "DSN_Trunk_Route", "Commercial_Trunk_Route", "Message_Trunk_Route", "Install_Date", "API_Query_Result_Limit", "Manufacturer", "Switch_Type" };

		public static class Field
		{
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string GUID = "GUID";
			public const string Switch_Name = "Switch_Name";
			public const string Cache_Behavior_for_API = "Cache_Behavior_for_API";
			public const string Software_Load = "Software_Load";
			public const string Use_Routing = "Use_Routing";
			public const string SoftwareLoadGUID = "SoftwareLoadGUID";
			public const string DSN_Trunk_Route = "DSN_Trunk_Route";
			public const string Commercial_Trunk_Route = "Commercial_Trunk_Route";
			public const string Message_Trunk_Route = "Message_Trunk_Route";
			public const string Install_Date = "Install_Date";
			public const string API_Query_Result_Limit = "API_Query_Result_Limit";
			public const string Manufacturer = "Manufacturer";
			public const string Switch_Type = "Switch_Type";

		}
	}

	/// <summary>
	/// Has no GUID column; rows are described only by SwitchGUID, Data, Category, OrderGUID and
	/// DateToForget, so code that assumes a GUID column in every table fails here.
	/// </summary>
	public static class SwitchMemory
	{
		public const string TableName = "SwitchMemory";

		public readonly static string[] Fields = { "SwitchGUID", "Data", "Category", "OrderGUID", "DateToForget" };

		public static class Field
		{
			public const string SwitchGUID = "SwitchGUID";
			public const string Data = "Data";
			public const string Category = "Category";
			public const string OrderGUID = "OrderGUID";
			public const string DateToForget = "DateToForget";

		}
	}

	/// <summary>
	/// Links switches to packages; its package column is spelled Package_GUID, while
	/// SwitchPackageBySoftwareLoad uses PackageGUID, so the two constants are not interchangeable.
	/// </summary>
	public static class SwitchPackageAssoc
	{
		public const string TableName = "SwitchPackageAssoc";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "Package_GUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Package_GUID = "Package_GUID";

		}
	}

	/// <summary>
	/// Ties packages to a software load and carries Package_Name, using Software_Load_GUID with
	/// underscores, unlike the SoftwareLoadGUID column in the switch list classes.
	/// </summary>
	public static class SwitchPackageBySoftwareLoad
	{
		public const string TableName = "SwitchPackageBySoftwareLoad";

		public readonly static string[] Fields = { "GUID", "PackageGUID", "Software_Load_GUID", "Package_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string Software_Load_GUID = "Software_Load_GUID";
			public const string Package_Name = "Package_Name";

		}
	}

	/// <summary>
	/// Holds the per-port lines of a capture; SwitchPortCaptureMainGUID names the parent row in
	/// SwitchPortCaptureMain.
	/// </summary>
	public static class SwitchPortCaptureDetail
	{
		public const string TableName = "SwitchPortCaptureDetail";

		public readonly static string[] Fields = { "GUID", "SwitchPortCaptureMainGUID", "Port_Name", "Card_Name", "Assigned_Directory_Number", "Start_Option" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchPortCaptureMainGUID = "SwitchPortCaptureMainGUID";
			public const string Port_Name = "Port_Name";
			public const string Card_Name = "Card_Name";
			public const string Assigned_Directory_Number = "Assigned_Directory_Number";
			public const string Start_Option = "Start_Option";

		}
	}

	/// <summary>
	/// Parent of SwitchPortCaptureDetail, tying a capture to one switch and one request through
	/// SwitchGUID and RequestGUID.
	/// </summary>
	public static class SwitchPortCaptureMain
	{
		public const string TableName = "SwitchPortCaptureMain";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "RequestGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string RequestGUID = "RequestGUID";

		}
	}

	/// <summary>
	/// Keyed by SwitchGUID with no GUID column of its own; RequestGUIDCurrentlyExecuting is a plain
	/// column name like the others and carries no meaning in this file beyond its name.
	/// </summary>
	public static class SwitchRefresh
	{
		public const string TableName = "SwitchRefresh";

		public readonly static string[] Fields = { "SwitchGUID", "Switch_Computer_Name", "Switch_Instance_Number", "Needs_Refresh", "Last_Refresh_Time", "Last_Process_Check_Time", "RequestGUIDCurrentlyExecuting" };

		public static class Field
		{
			public const string SwitchGUID = "SwitchGUID";
			public const string Switch_Computer_Name = "Switch_Computer_Name";
			public const string Switch_Instance_Number = "Switch_Instance_Number";
			public const string Needs_Refresh = "Needs_Refresh";
			public const string Last_Refresh_Time = "Last_Refresh_Time";
			public const string Last_Process_Check_Time = "Last_Process_Check_Time";
			public const string RequestGUIDCurrentlyExecuting = "RequestGUIDCurrentlyExecuting";

		}
	}

	public static class SwitchReport
	{
		/// <summary>
		/// The table name contains a space, Switch Reports, so any SQL text built from it needs the
		/// name written as a delimited identifier, or the statement will not parse.
		/// </summary>
		public const string TableName = "Switch Reports";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "Report_Name", "Report_Date", "Report_Data", "Report_Data_Size" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Report_Name = "Report_Name";
			public const string Report_Date = "Report_Date";
			public const string Report_Data = "Report_Data";
			public const string Report_Data_Size = "Report_Data_Size";

		}
	}

	/// <summary>
	/// Has four columns and no GUID; the non-switch columns NPA, DN and DEST are upper-case, so
	/// code on a case-sensitive collation must keep that casing.
	/// </summary>
	public static class SwitchReports_EWSD_RemoteDN
	{
		public const string TableName = "SwitchReports_EWSD_RemoteDN";

		public readonly static string[] Fields = { "SwitchGUID", "NPA", "DN", "DEST" };

		public static class Field
		{
			public const string SwitchGUID = "SwitchGUID";
			public const string NPA = "NPA";
			public const string DN = "DN";
			public const string DEST = "DEST";

		}
	}

	/// <summary>
	/// The widest class here, with 19 columns in the same order as its Field constants, including
	/// three line-class-code GUID columns and three matching Data-prefixed ones.
	/// </summary>
	public static class SwitchReports_EWSD_SetDevice
	{
		public const string TableName = "SwitchReports_EWSD_SetDevice";

		/// <summary>
		/// OPTIONS and CXGRP are upper-case column names, unlike most neighbours; the constants
		/// keep that casing exactly.
		/// </summary>
		public readonly static string[] Fields = { "SwitchGUID", "Number", "Port", "SetType", "LineClassCodeGUID", "LCCAccessGUID", "LCCRestrictionGUID", "DataLineClassCodeGUID", "DataLCCAccessGUID", "DataLCCRestrictionGUID", "ButtonNumber", "CallAppearanceNumber", "FeatureKeyMap", "RAX", "RingType", "OPTIONS", "CXGRP", "CallPickUpGroup", "IntercomGroup" };

		public static class Field
		{
			public const string SwitchGUID = "SwitchGUID";
			public const string Number = "Number";
			public const string Port = "Port";
			public const string SetType = "SetType";
			public const string LineClassCodeGUID = "LineClassCodeGUID";
			public const string LCCAccessGUID = "LCCAccessGUID";
			public const string LCCRestrictionGUID = "LCCRestrictionGUID";
			public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
			public const string DataLCCAccessGUID = "DataLCCAccessGUID";
			public const string DataLCCRestrictionGUID = "DataLCCRestrictionGUID";
			public const string ButtonNumber = "ButtonNumber";
			public const string CallAppearanceNumber = "CallAppearanceNumber";
			public const string FeatureKeyMap = "FeatureKeyMap";
			public const string RAX = "RAX";
			public const string RingType = "RingType";
			public const string OPTIONS = "OPTIONS";
			public const string CXGRP = "CXGRP";
			public const string CallPickUpGroup = "CallPickUpGroup";
			public const string IntercomGroup = "IntercomGroup";

		}
	}

	/// <summary>
	/// Each request row links a switch, order, user and script; PrecursorGUID and RequestKey are
	/// further columns, and the GUID of this table is what SwitchRequestLog, SwitchRequestParameter
	/// and SwitchRequestReturnValue refer to as RequestGUID.
	/// </summary>
	public static class SwitchRequest
	{
		public const string TableName = "SwitchRequest";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "OrderGUID", "UserGUID", "ScriptGUID", "ProcessName", "RequestDate", "Status", "StartDate", "PrecursorGUID", "RequestKey" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrderGUID = "OrderGUID";
			public const string UserGUID = "UserGUID";
			public const string ScriptGUID = "ScriptGUID";
			public const string ProcessName = "ProcessName";
			public const string RequestDate = "RequestDate";
			public const string Status = "Status";
			public const string StartDate = "StartDate";
			public const string PrecursorGUID = "PrecursorGUID";
			public const string RequestKey = "RequestKey";

		}
	}

	/// <summary>
	/// Has no GUID column and no row order column; rows are found only through RequestGUID.
	/// </summary>
	public static class SwitchRequestLog
	{
		public const string TableName = "SwitchRequestLog";

		public readonly static string[] Fields = { "RequestGUID", "CommData", "EventData", "TraceData" };

		public static class Field
		{
			public const string RequestGUID = "RequestGUID";
			public const string CommData = "CommData";
			public const string EventData = "EventData";
			public const string TraceData = "TraceData";

		}
	}

	/// <summary>
	/// Stores parameters as name and value pairs per request, with no column to order them; the
	/// Detailed variant below adds SortOrder.
	/// </summary>
	public static class SwitchRequestParameter
	{
		public const string TableName = "SwitchRequestParameter";

		public readonly static string[] Fields = { "RequestGUID", "Parameter_Name", "Parameter_Value" };

		public static class Field
		{
			public const string RequestGUID = "RequestGUID";
			public const string Parameter_Name = "Parameter_Name";
			public const string Parameter_Value = "Parameter_Value";

		}
	}

	/// <summary>
	/// Same three columns as SwitchRequestParameter plus SortOrder at index 3, so code that reads
	/// the first three by position works against either table.
	/// </summary>
	public static class SwitchRequestParameterDetailed
	{
		public const string TableName = "SwitchRequestParameterDetailed";

		public readonly static string[] Fields = { "RequestGUID", "Parameter_Name", "Parameter_Value", "SortOrder" };

		public static class Field
		{
			public const string RequestGUID = "RequestGUID";
			public const string Parameter_Name = "Parameter_Name";
			public const string Parameter_Value = "Parameter_Value";
			public const string SortOrder = "SortOrder";

		}
	}

	public static class SwitchRequestReturnValue
	{
		public const string TableName = "SwitchRequestReturnValue";

		/// <summary>
		/// The last name, ErrorMesssage, is used exactly as written; the history tables use
		/// Error_Message, so the constant from the right class must be used for each table.
		/// </summary>
		public readonly static string[] Fields = { "RequestGUID", "ReturnValue", "NotificationMessage", "WarningMessage", "ErrorMesssage" };

		public static class Field
		{
			public const string RequestGUID = "RequestGUID";
			public const string ReturnValue = "ReturnValue";
			public const string NotificationMessage = "NotificationMessage";
			public const string WarningMessage = "WarningMessage";
			public const string ErrorMesssage = "ErrorMesssage";

		}
	}

	/// <summary>
	/// Links a script-action association, named by SwitchScriptActnAssocGUID, to a script parameter
	/// and a Related_Field.
	/// </summary>
	public static class SwitchScriptActionArgAssoc
	{
		public const string TableName = "SwitchScriptActionArgAssoc";

		public readonly static string[] Fields = { "GUID", "SwitchScriptActnAssocGUID", "ScriptGUID", "Parameter_Name", "Related_Field" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchScriptActnAssocGUID = "SwitchScriptActnAssocGUID";
			public const string ScriptGUID = "ScriptGUID";
			public const string Parameter_Name = "Parameter_Name";
			public const string Related_Field = "Related_Field";

		}
	}

	/// <summary>
	/// Process_Order is the only ordering column here; SwitchActionGUID and SwitchScriptGUID name
	/// the two sides of the link.
	/// </summary>
	public static class SwitchScriptActionAssoc
	{
		public const string TableName = "SwitchScriptActionAssoc";

		public readonly static string[] Fields = { "GUID", "SwitchActionGUID", "SwitchScriptGUID", "Process_Order" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchActionGUID = "SwitchActionGUID";
			public const string SwitchScriptGUID = "SwitchScriptGUID";
			public const string Process_Order = "Process_Order";

		}
	}

	/// <summary>
	/// Uses Script_Name instead of a script GUID, unlike SwitchScriptActionAssoc, so lookups
	/// through this table match by name.
	/// </summary>
	public static class SwitchScriptActionAssociation
	{
		public const string TableName = "SwitchScriptActionAssociation";

		public readonly static string[] Fields = { "GUID", "Script_Name", "SwitchActionGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Script_Name = "Script_Name";
			public const string SwitchActionGUID = "SwitchActionGUID";

		}
	}

	/// <summary>
	/// Matches SwitchScriptActionArgAssoc column for column and adds SortPosition at index 5.
	/// </summary>
	public static class SwitchScriptArgsToParameter
	{
		/// <summary>
		/// The table name ends in a plural s, SwitchScriptArgsToParameters, while the class name
		/// does not, so the string must come from TableName.
		/// </summary>
		public const string TableName = "SwitchScriptArgsToParameters";

		public readonly static string[] Fields = { "GUID", "SwitchScriptActnAssocGUID", "ScriptGUID", "Parameter_Name", "Related_Field", "SortPosition" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchScriptActnAssocGUID = "SwitchScriptActnAssocGUID";
			public const string ScriptGUID = "ScriptGUID";
			public const string Parameter_Name = "Parameter_Name";
			public const string Related_Field = "Related_Field";
			public const string SortPosition = "SortPosition";

		}
	}

	/// <summary>
	/// Holds Script_Category, Script_Name and a WorkOrderRunTime column spelled with a capital T,
	/// while SwitchScriptTableAssoc spells it WorkOrderRuntime.
	/// </summary>
	public static class SwitchScriptAssociation
	{
		public const string TableName = "SwitchScriptAssociation";

		public readonly static string[] Fields = { "GUID", "ScriptAssocGUID", "SwitchType", "Script_Category", "Script_Name", "WorkOrderRunTime", "RunFromWorkCenterGUID", "IsAssigned" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string ScriptAssocGUID = "ScriptAssocGUID";
			public const string SwitchType = "SwitchType";
			public const string Script_Category = "Script_Category";
			public const string Script_Name = "Script_Name";
			public const string WorkOrderRunTime = "WorkOrderRunTime";
			public const string RunFromWorkCenterGUID = "RunFromWorkCenterGUID";
			public const string IsAssigned = "IsAssigned";

		}
	}

	/// <summary>
	/// Two columns only: ScriptGUID and CodeBody, one body per script GUID as far as the columns
	/// show.
	/// </summary>
	public static class SwitchScriptCode
	{
		public const string TableName = "SwitchScriptCode";

		public readonly static string[] Fields = { "ScriptGUID", "CodeBody" };

		public static class Field
		{
			public const string ScriptGUID = "ScriptGUID";
			public const string CodeBody = "CodeBody";

		}
	}

	/// <summary>
	/// Holds readable names such as Order_Number, User_Name and Script_Name instead of GUIDs, along
	/// with status and message columns using underscores.
	/// </summary>
	public static class SwitchScriptHistory
	{
		public const string TableName = "SwitchScriptHistory";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "Order_Number", "User_Name", "Script_Name", "Process_Name", "Request_Date", "Status", "Start_Date", "Return_Value", "Notification_Message", "Warning_Message", "Error_Message" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Order_Number = "Order_Number";
			public const string User_Name = "User_Name";
			public const string Script_Name = "Script_Name";
			public const string Process_Name = "Process_Name";
			public const string Request_Date = "Request_Date";
			public const string Status = "Status";
			public const string Start_Date = "Start_Date";
			public const string Return_Value = "Return_Value";
			public const string Notification_Message = "Notification_Message";
			public const string Warning_Message = "Warning_Message";
			public const string Error_Message = "Error_Message";

		}
	}

	/// <summary>
	/// Repeats the SwitchScriptHistory columns without Process_Name and adds Parameter_Name and
	/// Parameter_Value.
	/// </summary>
	public static class SwitchScriptHistoryDetail
	{
		public const string TableName = "SwitchScriptHistoryDetail";

		/// <summary>
		/// Because Process_Name is absent, every column after Script_Name sits one index lower than
		/// in SwitchScriptHistory; Request_Date, for example, moves from index 6 to index 5.
		/// </summary>
		public readonly static string[] Fields = { "GUID", "SwitchGUID", "Order_Number", "User_Name", "Script_Name", "Request_Date", "Status", "Start_Date", "Return_Value", "Notification_Message", "Warning_Message", "Error_Message", "Parameter_Name", "Parameter_Value" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Order_Number = "Order_Number";
			public const string User_Name = "User_Name";
			public const string Script_Name = "Script_Name";
			public const string Request_Date = "Request_Date";
			public const string Status = "Status";
			public const string Start_Date = "Start_Date";
			public const string Return_Value = "Return_Value";
			public const string Notification_Message = "Notification_Message";
			public const string Warning_Message = "Warning_Message";
			public const string Error_Message = "Error_Message";
			public const string Parameter_Name = "Parameter_Name";
			public const string Parameter_Value = "Parameter_Value";

		}
	}

	/// <summary>
	/// Maps a script table to a related CAIRS table and field per SetCategory and SwitchType; its
	/// Ignore_On_Changes ends in s, unlike Ignore_On_Change in SwitchScriptParameter.
	/// </summary>
	public static class SwitchScriptLookup
	{
		public const string TableName = "SwitchScriptLookup";

		public readonly static string[] Fields = { "GUID", "SetCategory", "SwitchType", "ScriptTable", "RelatedCAIRSTable", "RelatedCAIRSField", "Ignore_On_Changes", "RowState", "Needs_Original_Value" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SetCategory = "SetCategory";
			public const string SwitchType = "SwitchType";
			public const string ScriptTable = "ScriptTable";
			public const string RelatedCAIRSTable = "RelatedCAIRSTable";
			public const string RelatedCAIRSField = "RelatedCAIRSField";
			public const string Ignore_On_Changes = "Ignore_On_Changes";
			public const string RowState = "RowState";
			public const string Needs_Original_Value = "Needs_Original_Value";

		}
	}

	/// <summary>
	/// The widest script table, with 15 columns; DataRowState here and RowState in
	/// SwitchScriptLookup are separate column names.
	/// </summary>
	public static class SwitchScriptMain
	{
		public const string TableName = "SwitchScriptMain";

		public readonly static string[] Fields = { "GUID", "Script_Category", "Script_Name", "IsPublic", "SetCategory", "ReleasePhase", "Last_Updated_Date", "SwitchType", "RoutingConfiguration", "DefaultWorkOrderRuntime", "DataRowState", "RelatedCAIRSTable", "Related_WorkFlow_Type", "Related_WorkFlow_Name", "Script_Help" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Script_Category = "Script_Category";
			public const string Script_Name = "Script_Name";
			public const string IsPublic = "IsPublic";
			public const string SetCategory = "SetCategory";
			public const string ReleasePhase = "ReleasePhase";
			public const string Last_Updated_Date = "Last_Updated_Date";
			public const string SwitchType = "SwitchType";
			public const string RoutingConfiguration = "RoutingConfiguration";
			public const string DefaultWorkOrderRuntime = "DefaultWorkOrderRuntime";
			public const string DataRowState = "DataRowState";
			public const string RelatedCAIRSTable = "RelatedCAIRSTable";
			public const string Related_WorkFlow_Type = "Related_WorkFlow_Type";
			public const string Related_WorkFlow_Name = "Related_WorkFlow_Name";
			public const string Script_Help = "Script_Help";

		}
	}

	/// <summary>
	/// Keyed by ScriptGUID and Parameter_Name, with SortPosition giving each parameter's place;
	/// there is no GUID column.
	/// </summary>
	public static class SwitchScriptParameter
	{
		public const string TableName = "SwitchScriptParameter";

		public readonly static string[] Fields = { "ScriptGUID", "Parameter_Name", "SortPosition", "IsOptional", "IsByRef", "Ignore_On_Change", "DefaultValue", "Data_Type", "RelatedCAIRSTable", "RelatedCAIRSField", "Needs_Original_Value", "Parameter_Display_Name", "Parameter_Help" };

		public static class Field
		{
			public const string ScriptGUID = "ScriptGUID";
			public const string Parameter_Name = "Parameter_Name";
			public const string SortPosition = "SortPosition";
			public const string IsOptional = "IsOptional";
			public const string IsByRef = "IsByRef";
			/// <summary>
			/// The singular name Ignore_On_Change is the column in this table; using the
			/// SwitchScriptLookup constant here would name a column the table does not have.
			/// </summary>
			public const string Ignore_On_Change = "Ignore_On_Change";
			public const string DefaultValue = "DefaultValue";
			public const string Data_Type = "Data_Type";
			public const string RelatedCAIRSTable = "RelatedCAIRSTable";
			public const string RelatedCAIRSField = "RelatedCAIRSField";
			public const string Needs_Original_Value = "Needs_Original_Value";
			public const string Parameter_Display_Name = "Parameter_Display_Name";
			public const string Parameter_Help = "Parameter_Help";

		}
	}

	/// <summary>
	/// Holds Version_Number, Release_Number and ReleasePhase side by side; ReleasePhase also
	/// appears in SwitchScriptMain under the same spelling.
	/// </summary>
	public static class SwitchScriptRelease
	{
		public const string TableName = "SwitchScriptRelease";

		public readonly static string[] Fields = { "GUID", "Version_Number", "Release_Number", "ReleasePhase", "Release_Date", "Release_Notes" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Version_Number = "Version_Number";
			public const string Release_Number = "Release_Number";
			public const string ReleasePhase = "ReleasePhase";
			public const string Release_Date = "Release_Date";
			public const string Release_Notes = "Release_Notes";

		}
	}

	/// <summary>
	/// Links a script to a work order runtime and a work center; the column is WorkOrderRuntime
	/// with a lower-case t.
	/// </summary>
	public static class SwitchScriptTableAssoc
	{
		public const string TableName = "SwitchScriptTableAssoc";

		public readonly static string[] Fields = { "GUID", "ScriptGUID", "WorkOrderRuntime", "RunFromWorkCenterGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string ScriptGUID = "ScriptGUID";
			public const string WorkOrderRuntime = "WorkOrderRuntime";
			public const string RunFromWorkCenterGUID = "RunFromWorkCenterGUID";

		}
	}

	/// <summary>
	/// Each row holds both a ScriptGUID and a CancelScriptGUID; the two field tables below hang off
	/// this row, one per script column.
	/// </summary>
	public static class SwitchScriptWorkFlowAssoc
	{
		public const string TableName = "SwitchScriptWorkFlowAssoc";

		public readonly static string[] Fields = { "GUID", "Runtime", "WorkFlowGUID", "ScriptGUID", "CancelScriptGUID", "Switch_Type" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Runtime = "Runtime";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string ScriptGUID = "ScriptGUID";
			public const string CancelScriptGUID = "CancelScriptGUID";
			public const string Switch_Type = "Switch_Type";

		}
	}

	/// <summary>
	/// Maps a script parameter, by its sort position, to a CAIRS table and field;
	/// ScriptWorkFlowGUID names the parent SwitchScriptWorkFlowAssoc row.
	/// </summary>
	public static class SwitchScriptWorkFlowAssocFld
	{
		public const string TableName = "SwitchScriptWorkFlowAssocFld";

		public readonly static string[] Fields = { "ScriptWorkFlowGUID", "Script_Parameter_SortPosition", "CAIRS_Table_Name", "CAIRS_Field_Name" };

		public static class Field
		{
			public const string ScriptWorkFlowGUID = "ScriptWorkFlowGUID";
			public const string Script_Parameter_SortPosition = "Script_Parameter_SortPosition";
			public const string CAIRS_Table_Name = "CAIRS_Table_Name";
			public const string CAIRS_Field_Name = "CAIRS_Field_Name";

		}
	}

	/// <summary>
	/// Same four columns as SwitchScriptWorkFlowAssocFld except the first,
	/// CancelScriptWorkFlowGUID, so code shared between the two must swap that one name.
	/// </summary>
	public static class SwitchScrptWrkFloAssocCanclFld
	{
		/// <summary>
		/// TableName spells out SwitchScriptWorkFlowAssociationCancelFld in full, unlike the
		/// shortened class name, so the string cannot be derived from the class.
		/// </summary>
		public const string TableName = "SwitchScriptWorkFlowAssociationCancelFld";

		public readonly static string[] Fields = { "CancelScriptWorkFlowGUID", "Script_Parameter_SortPosition", "CAIRS_Table_Name", "CAIRS_Field_Name" };

		public static class Field
		{
			public const string CancelScriptWorkFlowGUID = "CancelScriptWorkFlowGUID";
			public const string Script_Parameter_SortPosition = "Script_Parameter_SortPosition";
			public const string CAIRS_Table_Name = "CAIRS_Table_Name";
			public const string CAIRS_Field_Name = "CAIRS_Field_Name";

		}
	}

	/// <summary>
	/// Describes a setting by type, category, name, switch type and data type, with Description and
	/// Help text columns.
	/// </summary>
	public static class SwitchSettingDefinition
	{
		public const string TableName = "SwitchSettingDefinition";

		public readonly static string[] Fields = { "GUID", "Setting_Type", "Setting_Category", "Setting_Name", "Switch_Type", "Data_Type", "Description", "Help" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Setting_Type = "Setting_Type";
			public const string Setting_Category = "Setting_Category";
			public const string Setting_Name = "Setting_Name";
			public const string Switch_Type = "Switch_Type";
			public const string Data_Type = "Data_Type";
			public const string Description = "Description";
			public const string Help = "Help";

		}
	}

	/// <summary>
	/// Each row belongs to one switch through SwitchGUID and holds four Sync_ columns.
	/// </summary>
	public static class SwitchSettingsCisco
	{
		public const string TableName = "SwitchSettingsCisco";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "Sync_Only_Changes", "Sync_Registration_Login_Information", "Sync_Registration_Extension_Mobility", "Sync_Product_Specific_Configuration_Layout" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Sync_Only_Changes = "Sync_Only_Changes";
			public const string Sync_Registration_Login_Information = "Sync_Registration_Login_Information";
			public const string Sync_Registration_Extension_Mobility = "Sync_Registration_Extension_Mobility";
			public const string Sync_Product_Specific_Configuration_Layout = "Sync_Product_Specific_Configuration_Layout";

		}
	}

	public static class SwitchSiteAssoc
	{
		/// <summary>
		/// The table is SwitchSiteAssociation, spelled out, while the class name is shortened to
		/// SwitchSiteAssoc.
		/// </summary>
		public const string TableName = "SwitchSiteAssociation";

		public readonly static string[] Fields = { "GUID", "SiteGUID", "SwitchGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string SwitchGUID = "SwitchGUID";

		}
	}

	/// <summary>
	/// Three columns: GUID, Switch_Type and Software_Load, the same Software_Load column name used
	/// in the switch list classes.
	/// </summary>
	public static class SwitchSoftwareLoad
	{
		public const string TableName = "SwitchSoftwareLoad";

		public readonly static string[] Fields = { "GUID", "Switch_Type", "Software_Load" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Switch_Type = "Switch_Type";
			public const string Software_Load = "Software_Load";

		}
	}

	/// <summary>
	/// Pairs a MetadataKey with a SwitchOption under a GUID; nothing else in this file refers to
	/// it.
	/// </summary>
	public static class SwitchSpecificDef
	{
		public const string TableName = "SwitchSpecificDef";

		public readonly static string[] Fields = { "GUID", "MetadataKey", "SwitchOption" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string MetadataKey = "MetadataKey";
			public const string SwitchOption = "SwitchOption";

		}
	}

	/// <summary>
	/// Each group has a GroupNumber and a Begin_Range and End_Range pair on one switch; the
	/// constants name the columns but set no rule on their values.
	/// </summary>
	public static class SwitchSpeedDialGroup
	{
		public const string TableName = "SwitchSpeedDialGroup";

		public readonly static string[] Fields = { "GUID", "SwitchGUID", "GroupNumber", "Begin_Range", "End_Range" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string GroupNumber = "GroupNumber";
			public const string Begin_Range = "Begin_Range";
			public const string End_Range = "End_Range";

		}
	}

}
