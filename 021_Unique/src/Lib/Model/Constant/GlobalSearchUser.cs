/*
 * Names the GlobalSearchUser table and its columns: TableName, the ordered Fields array, and the
 * Field constants, which repeat the same strings in the same order. Its extra key columns are
 * ParentUserGUID, SubscriberManagerGUID and ResourceManagerGUID, and unlike GlobalSearchSet or
 * GlobalSearchWorkOrder it has no SiteGUID column. It has one DateSearchField_ column among the
 * SecondarySearchField_ text columns.
 */
namespace Unique.Lib.Model.Constant {
	public static class GlobalSearchUser {
		public const string TableName = "GlobalSearchUser";
		/// <summary>
		/// Index 5 is PrimarySearchField_User_Name and index 12 is DateSearchField_Last_Login_Date;
		/// code that reads by position relies on these offsets.
		/// </summary>
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"ParentUserGUID",
			"SubscriberManagerGUID",
			"ResourceManagerGUID",
			"PrimarySearchField_User_Name",
			"SecondarySearchField_First_Name",
			"SecondarySearchField_Last_Name",
			"SecondarySearchField_Email_Address",
			"SecondarySearchField_Phone_Number",
			"SecondarySearchField_Alt_Phone_Number",
			"SecondarySearchField_Fax_Phone_Number",
			"DateSearchField_Last_Login_Date",
			"SecondarySearchField_Last_Login_Location",
			"SecondarySearchField_Operator_Number",
			"SecondarySearchField_User_Job_Title",
			"SecondarySearchField_UCE_Notifications",
			"SecondarySearchField_Parent_User_Name",
			"SecondarySearchField_Telephone_Control_Officer_Group",
			"SecondarySearchField_Resource_Manager"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			/// <summary>
			/// ParentUserGUID and ResourceManagerGUID have columns with matching stems near the
			/// end, Parent_User_Name and Resource_Manager; SubscriberManagerGUID has none in this
			/// list.
			/// </summary>
			public const string ParentUserGUID = "ParentUserGUID";
			public const string SubscriberManagerGUID = "SubscriberManagerGUID";
			public const string ResourceManagerGUID = "ResourceManagerGUID";
			public const string PrimarySearchField_User_Name = "PrimarySearchField_User_Name";
			public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
			public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
			public const string SecondarySearchField_Email_Address = "SecondarySearchField_Email_Address";
			public const string SecondarySearchField_Phone_Number = "SecondarySearchField_Phone_Number";
			public const string SecondarySearchField_Alt_Phone_Number = "SecondarySearchField_Alt_Phone_Number";
			public const string SecondarySearchField_Fax_Phone_Number = "SecondarySearchField_Fax_Phone_Number";
			/// <summary>
			/// This is the only DateSearchField_ name in this table; Last_Login_Location beside it
			/// is a SecondarySearchField_ text column.
			/// </summary>
			public const string DateSearchField_Last_Login_Date = "DateSearchField_Last_Login_Date";
			public const string SecondarySearchField_Last_Login_Location = "SecondarySearchField_Last_Login_Location";
			public const string SecondarySearchField_Operator_Number = "SecondarySearchField_Operator_Number";
			public const string SecondarySearchField_User_Job_Title = "SecondarySearchField_User_Job_Title";
			public const string SecondarySearchField_UCE_Notifications = "SecondarySearchField_UCE_Notifications";
			public const string SecondarySearchField_Parent_User_Name = "SecondarySearchField_Parent_User_Name";
			/// <summary>
			/// The same string as the group column in GlobalSearchSet, GlobalSearchSubscriber and
			/// GlobalSearchWorkOrder, although this table has no TCOGuid column.
			/// </summary>
			public const string SecondarySearchField_Telephone_Control_Officer_Group = "SecondarySearchField_Telephone_Control_Officer_Group";
			public const string SecondarySearchField_Resource_Manager = "SecondarySearchField_Resource_Manager";
		}
	}
}
