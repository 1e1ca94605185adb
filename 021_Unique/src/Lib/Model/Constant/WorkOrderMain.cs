/*
 * Holds the column names of the Work_Order_Main table for code that reads or writes it by name.
 * Fields lists all 57 columns, and the nested Field class repeats each one as a constant. Both
 * lists use the same order but are separate literals, so they must change together. The three list
 * classes share many names with it. Here, though, the category appears as WorkOrderCategoryGUID
 * rather than Work_Order_Category, and Created_By_User_GUID differs in case from their
 * Created_by_User_GUID.
 */
namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// Static, so members are reached only through the type name and no instance exists.
	/// </summary>
	public static class WorkOrderMain
	{
		/// <summary>
		/// The stored name is Work_Order_Main, with underscores, unlike the class name
		/// WorkOrderMain, so nameof(WorkOrderMain) does not give it. As a const, it is compiled
		/// into callers.
		/// </summary>
		public const string TableName = "Work_Order_Main";
		
		/// <summary>
		/// Holds 57 entries: 26 named columns, then Order_Trouble_Misc_1 to 30, with
		/// Portal_Created_By_Subscriber_GUID last, after the numbered run. Only the array reference
		/// is readonly, so any caller can still reassign an element of this shared array.
		/// </summary>
		public static readonly string[] Fields = new string[] { 
			"GUID", 
			"Order_Number", 
			"SiteGUID", 
			"WorkFlowGUID", 
			"Description", 
			"Created_By_User_GUID", 
			"Open_Date", 
			"Close_Date", 
			"System_Open_Date", 
			"System_Close_Date", 
			"Current_Status", 
			"Current_Time_Frame", 
			"BuildingGUID", 
			"SwitchGUID", 
			"OrganizationGUID", 
			"SubscriberGUID", 
			"CustomerCodeGUID", 
			"AccountGUID", 
			"Alternate_Order_Number", 
			"Contact_Name", 
			"Contact_Phone", 
			"IsTroubleTicket", 
			"TCOGuid", 
			"Due_Date", 
			"Portal_Request", 
			"WorkOrderCategoryGUID", 
			"Order_Trouble_Misc_1", 
			"Order_Trouble_Misc_2", 
			"Order_Trouble_Misc_3", 
			"Order_Trouble_Misc_4", 
			"Order_Trouble_Misc_5", 
			"Order_Trouble_Misc_6", 
			"Order_Trouble_Misc_7", 
			"Order_Trouble_Misc_8", 
			"Order_Trouble_Misc_9", 
			"Order_Trouble_Misc_10", 
			"Order_Trouble_Misc_11", 
			"Order_Trouble_Misc_12", 
			"Order_Trouble_Misc_13", 
			"Order_Trouble_Misc_14", 
			"Order_Trouble_Misc_15", 
			"Order_Trouble_Misc_16", 
			"Order_Trouble_Misc_17", 
			"Order_Trouble_Misc_18", 
			"Order_Trouble_Misc_19", 
			"Order_Trouble_Misc_20", 
			"Order_Trouble_Misc_21", 
			"Order_Trouble_Misc_22", 
			"Order_Trouble_Misc_23", 
			"Order_Trouble_Misc_24", 
			"Order_Trouble_Misc_25", 
			"Order_Trouble_Misc_26", 
			"Order_Trouble_Misc_27", 
			"Order_Trouble_Misc_28", 
			"Order_Trouble_Misc_29", 
			"Order_Trouble_Misc_30", 
			"Portal_Created_By_Subscriber_GUID", 
		};

		/// <summary>
		/// One constant per column, each equal to its own identifier. Field.TCOGuid is "TCOGuid",
		/// for example, so a misspelt member name is a compile error.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Order_Number = "Order_Number";
			public const string SiteGUID = "SiteGUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Description = "Description";
			/// <summary>
			/// Capital "By" here, while the list classes use Created_by_User_GUID, so the strings
			/// differ in case.
			/// </summary>
			public const string Created_By_User_GUID = "Created_By_User_GUID";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			/// <summary>
			/// System_Open_Date and System_Close_Date are columns of their own beside Open_Date and
			/// Close_Date. None of the three list classes names them.
			/// </summary>
			public const string System_Open_Date = "System_Open_Date";
			public const string System_Close_Date = "System_Close_Date";
			public const string Current_Status = "Current_Status";
			public const string Current_Time_Frame = "Current_Time_Frame";
			public const string BuildingGUID = "BuildingGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string CustomerCodeGUID = "CustomerCodeGUID";
			public const string AccountGUID = "AccountGUID";
			public const string Alternate_Order_Number = "Alternate_Order_Number";
			public const string Contact_Name = "Contact_Name";
			public const string Contact_Phone = "Contact_Phone";
			public const string IsTroubleTicket = "IsTroubleTicket";
			/// <summary>
			/// Ends in "Guid" where the other key columns here end in "GUID", and the string keeps
			/// that casing.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string Due_Date = "Due_Date";
			public const string Portal_Request = "Portal_Request";
			/// <summary>
			/// Stored as a GUID column here. The list classes instead carry a Work_Order_Category
			/// name with no GUID column for it.
			/// </summary>
			public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
			public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
			public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
			public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
			public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
			public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
			public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
			public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
			public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
			public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
			public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
			public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
			public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
			public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
			public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
			public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
			public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
			public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
			public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
			public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
			public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
			public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
			public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
			public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
			public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
			public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
			public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
			public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
			public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
			public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
			public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
			/// <summary>
			/// Appears in no other class here, and it follows the numbered Order_Trouble_Misc run
			/// in both lists.
			/// </summary>
			public const string Portal_Created_By_Subscriber_GUID = "Portal_Created_By_Subscriber_GUID";
		}
	}
}
