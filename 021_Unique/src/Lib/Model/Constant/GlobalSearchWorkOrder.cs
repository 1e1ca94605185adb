/*
 * Names the GlobalSearchWorkOrder table and its columns: TableName, an ordered Fields array, and
 * Field constants that repeat the same strings in the same order. The list runs in blocks: GUID
 * and SolrCategory, the key columns, one PrimarySearchField_ column, text columns, five
 * DateSearchField_ columns, ten numbered misc columns, and a closing block of name columns whose
 * stems follow the key columns' order. Nothing checks that Fields and Field stay in step, so a
 * column edit has to be made in both.
 */
namespace Unique.Lib.Model.Constant {
	public static class GlobalSearchWorkOrder {
		public const string TableName = "GlobalSearchWorkOrder";
		/// <summary>
		/// Indices from this initializer: PrimarySearchField_Order_Number is at 12, and the date
		/// block spans indices 18 to 22, from DateSearchField_Open_Date to
		/// DateSearchField_Due_Date.
		/// </summary>
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"SiteGUID",
			"WorkFlowGUID",
			"Created_By_User_GUID",
			"BuildingGUID",
			"SwitchGUID",
			"OrganizationGUID",
			"SubscriberGUID",
			"AccountGUID",
			"WorkOrderCategoryGUID",
			"TCOGuid",
			"PrimarySearchField_Order_Number",
			"SecondarySearchField_Description",
			"SecondarySearchField_Current_Status",
			"SecondarySearchField_Alternate_Order_Number",
			"SecondarySearchField_Contact_Name",
			"SecondarySearchField_Contact_Phone",
			"DateSearchField_Open_Date",
			"DateSearchField_Close_Date",
			"DateSearchField_System_Open_Date",
			"DateSearchField_System_Close_Date",
			"DateSearchField_Due_Date",
			"SecondarySearchField_Portal_Request",
			"SecondarySearchField_Order_Trouble_Misc_1",
			"SecondarySearchField_Order_Trouble_Misc_2",
			"SecondarySearchField_Order_Trouble_Misc_3",
			"SecondarySearchField_Order_Trouble_Misc_4",
			"SecondarySearchField_Order_Trouble_Misc_5",
			"SecondarySearchField_Order_Trouble_Misc_6",
			"SecondarySearchField_Order_Trouble_Misc_7",
			"SecondarySearchField_Order_Trouble_Misc_8",
			"SecondarySearchField_Order_Trouble_Misc_9",
			"SecondarySearchField_Order_Trouble_Misc_10",
			"SecondarySearchField_Site",
			"SecondarySearchField_WorkFlow_Name",
			"SecondarySearchField_Created_By_User",
			"SecondarySearchField_Building_Name",
			"SecondarySearchField_Switch_Name",
			"SecondarySearchField_Organization_Name",
			"SecondarySearchField_Last_Name",
			"SecondarySearchField_First_Name",
			"SecondarySearchField_Account_Number",
			"SecondarySearchField_Work_Order_Category",
			"SecondarySearchField_Telephone_Control_Officer_Group",
			"SecondarySearchField_WorkOrderNotes"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			public const string SiteGUID = "SiteGUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			/// <summary>
			/// Created_By_User_GUID is the only key here written with underscores before GUID; an
			/// exact-match lookup must use this spelling.
			/// </summary>
			public const string Created_By_User_GUID = "Created_By_User_GUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string AccountGUID = "AccountGUID";
			public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
			/// <summary>
			/// Same TCOGuid spelling as in GlobalSearchSet and GlobalSearchSubscriber.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string PrimarySearchField_Order_Number = "PrimarySearchField_Order_Number";
			public const string SecondarySearchField_Description = "SecondarySearchField_Description";
			public const string SecondarySearchField_Current_Status = "SecondarySearchField_Current_Status";
			public const string SecondarySearchField_Alternate_Order_Number = "SecondarySearchField_Alternate_Order_Number";
			public const string SecondarySearchField_Contact_Name = "SecondarySearchField_Contact_Name";
			public const string SecondarySearchField_Contact_Phone = "SecondarySearchField_Contact_Phone";
			/// <summary>
			/// Open_Date and Close_Date are followed by separate System_Open_Date and
			/// System_Close_Date columns, then Due_Date; all five share the DateSearchField_
			/// prefix, unlike the SecondarySearchField_ text columns around them.
			/// </summary>
			public const string DateSearchField_Open_Date = "DateSearchField_Open_Date";
			public const string DateSearchField_Close_Date = "DateSearchField_Close_Date";
			public const string DateSearchField_System_Open_Date = "DateSearchField_System_Open_Date";
			public const string DateSearchField_System_Close_Date = "DateSearchField_System_Close_Date";
			public const string DateSearchField_Due_Date = "DateSearchField_Due_Date";
			public const string SecondarySearchField_Portal_Request = "SecondarySearchField_Portal_Request";
			/// <summary>
			/// Order_Trouble_Misc_1 to Order_Trouble_Misc_10 form a numbered run of ten; their stem
			/// keeps them distinct from the misc runs of other tables.
			/// </summary>
			public const string SecondarySearchField_Order_Trouble_Misc_1 = "SecondarySearchField_Order_Trouble_Misc_1";
			public const string SecondarySearchField_Order_Trouble_Misc_2 = "SecondarySearchField_Order_Trouble_Misc_2";
			public const string SecondarySearchField_Order_Trouble_Misc_3 = "SecondarySearchField_Order_Trouble_Misc_3";
			public const string SecondarySearchField_Order_Trouble_Misc_4 = "SecondarySearchField_Order_Trouble_Misc_4";
			public const string SecondarySearchField_Order_Trouble_Misc_5 = "SecondarySearchField_Order_Trouble_Misc_5";
			public const string SecondarySearchField_Order_Trouble_Misc_6 = "SecondarySearchField_Order_Trouble_Misc_6";
			public const string SecondarySearchField_Order_Trouble_Misc_7 = "SecondarySearchField_Order_Trouble_Misc_7";
			public const string SecondarySearchField_Order_Trouble_Misc_8 = "SecondarySearchField_Order_Trouble_Misc_8";
			public const string SecondarySearchField_Order_Trouble_Misc_9 = "SecondarySearchField_Order_Trouble_Misc_9";
			public const string SecondarySearchField_Order_Trouble_Misc_10 = "SecondarySearchField_Order_Trouble_Misc_10";
			/// <summary>
			/// From Site to the group column, the stems follow the key order at the top: SiteGUID,
			/// WorkFlowGUID, Created_By_User_GUID, BuildingGUID, SwitchGUID, OrganizationGUID,
			/// SubscriberGUID as Last_Name and First_Name, AccountGUID, WorkOrderCategoryGUID and
			/// TCOGuid.
			/// </summary>
			public const string SecondarySearchField_Site = "SecondarySearchField_Site";
			public const string SecondarySearchField_WorkFlow_Name = "SecondarySearchField_WorkFlow_Name";
			public const string SecondarySearchField_Created_By_User = "SecondarySearchField_Created_By_User";
			public const string SecondarySearchField_Building_Name = "SecondarySearchField_Building_Name";
			public const string SecondarySearchField_Switch_Name = "SecondarySearchField_Switch_Name";
			public const string SecondarySearchField_Organization_Name = "SecondarySearchField_Organization_Name";
			/// <summary>
			/// Last_Name precedes First_Name, as in GlobalSearchSubscriber and the reverse of
			/// GlobalSearchSet.
			/// </summary>
			public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
			public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
			public const string SecondarySearchField_Account_Number = "SecondarySearchField_Account_Number";
			public const string SecondarySearchField_Work_Order_Category = "SecondarySearchField_Work_Order_Category";
			public const string SecondarySearchField_Telephone_Control_Officer_Group = "SecondarySearchField_Telephone_Control_Officer_Group";
			/// <summary>
			/// WorkOrderNotes closes the list and has no key column with a matching stem.
			/// </summary>
			public const string SecondarySearchField_WorkOrderNotes = "SecondarySearchField_WorkOrderNotes";
		}
	}
}
