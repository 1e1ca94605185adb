/*
 * Names the GlobalSearchSubscriber table and its columns: TableName for the table, Fields as an
 * ordered array and Field as one constant per column, both holding the same strings in the same
 * order. Besides the GUID keys and one PrimarySearchField_ column, the list mixes
 * SecondarySearchField_ text columns with a single DateSearchField_ column, so the name prefix
 * alone tells the three kinds apart.
 */
namespace Unique.Lib.Model.Constant {
	public static class GlobalSearchSubscriber {
		public const string TableName = "GlobalSearchSubscriber";
		/// <summary>
		/// Positions are fixed by this initializer: GUID is at index 0,
		/// PrimarySearchField_Subscriber_Name at index 6, and DateSearchField_DateAdded at index
		/// 21, between Key_Word and Account_Type rather than at the end.
		/// </summary>
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"SiteGUID",
			"OrganizationGUID",
			"CommandingOfficerGUID",
			"TCOGuid",
			"PrimarySearchField_Subscriber_Name",
			"SecondarySearchField_Publishing_Option",
			"SecondarySearchField_Last_Name",
			"SecondarySearchField_First_Name",
			"SecondarySearchField_Middle_Name",
			"SecondarySearchField_Job_Description",
			"SecondarySearchField_Alt_Sub_Number",
			"SecondarySearchField_Rank",
			"SecondarySearchField_Branch",
			"SecondarySearchField_Grade",
			"SecondarySearchField_Rate",
			"SecondarySearchField_Email_Address",
			"SecondarySearchField_User_Name",
			"SecondarySearchField_Contact_Phone_Number",
			"SecondarySearchField_Key_Word",
			"DateSearchField_DateAdded",
			"SecondarySearchField_Account_Type",
			"SecondarySearchField_Comments",
			"SecondarySearchField_Subscriber_Misc_1",
			"SecondarySearchField_Subscriber_Misc_2",
			"SecondarySearchField_Subscriber_Misc_3",
			"SecondarySearchField_Subscriber_Misc_4",
			"SecondarySearchField_Subscriber_Misc_5",
			"SecondarySearchField_Site",
			"SecondarySearchField_Organization_Name",
			"SecondarySearchField_Profile_Name",
			"SecondarySearchField_Telephone_Control_Officer_Group",
			"SecondarySearchField_Commanding_Officer",
			"SecondarySearchField_SubscriberNotes",
			"SecondarySearchField_Certificate_User_Name",
			"SecondarySearchField_Certificate_Serial_Number",
			"SecondarySearchField_Certificate_EDIPI"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			/// <summary>
			/// CommandingOfficerGUID has a counterpart with a matching stem,
			/// SecondarySearchField_Commanding_Officer, near the end of the list, placed after the
			/// group column rather than in key order.
			/// </summary>
			public const string CommandingOfficerGUID = "CommandingOfficerGUID";
			/// <summary>
			/// TCOGuid keeps the same lower-case spelling as in GlobalSearchSet and
			/// GlobalSearchWorkOrder, so one string value matches the column in all three.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string PrimarySearchField_Subscriber_Name = "PrimarySearchField_Subscriber_Name";
			public const string SecondarySearchField_Publishing_Option = "SecondarySearchField_Publishing_Option";
			/// <summary>
			/// Last_Name precedes First_Name here, the reverse of GlobalSearchSet and
			/// GlobalSearchUser.
			/// </summary>
			public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
			public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
			public const string SecondarySearchField_Middle_Name = "SecondarySearchField_Middle_Name";
			public const string SecondarySearchField_Job_Description = "SecondarySearchField_Job_Description";
			public const string SecondarySearchField_Alt_Sub_Number = "SecondarySearchField_Alt_Sub_Number";
			public const string SecondarySearchField_Rank = "SecondarySearchField_Rank";
			public const string SecondarySearchField_Branch = "SecondarySearchField_Branch";
			public const string SecondarySearchField_Grade = "SecondarySearchField_Grade";
			public const string SecondarySearchField_Rate = "SecondarySearchField_Rate";
			public const string SecondarySearchField_Email_Address = "SecondarySearchField_Email_Address";
			public const string SecondarySearchField_User_Name = "SecondarySearchField_User_Name";
			public const string SecondarySearchField_Contact_Phone_Number = "SecondarySearchField_Contact_Phone_Number";
			public const string SecondarySearchField_Key_Word = "SecondarySearchField_Key_Word";
			/// <summary>
			/// This is the only name here with the DateSearchField_ prefix; code that picks columns
			/// by prefix must handle it apart from the SecondarySearchField_ text columns.
			/// </summary>
			public const string DateSearchField_DateAdded = "DateSearchField_DateAdded";
			public const string SecondarySearchField_Account_Type = "SecondarySearchField_Account_Type";
			public const string SecondarySearchField_Comments = "SecondarySearchField_Comments";
			/// <summary>
			/// Subscriber_Misc_1 to Subscriber_Misc_5 are numbered like the misc runs in other
			/// tables but carry their own Subscriber_ stem, so their names never collide with
			/// Set_Misc or Order_Trouble_Misc.
			/// </summary>
			public const string SecondarySearchField_Subscriber_Misc_1 = "SecondarySearchField_Subscriber_Misc_1";
			public const string SecondarySearchField_Subscriber_Misc_2 = "SecondarySearchField_Subscriber_Misc_2";
			public const string SecondarySearchField_Subscriber_Misc_3 = "SecondarySearchField_Subscriber_Misc_3";
			public const string SecondarySearchField_Subscriber_Misc_4 = "SecondarySearchField_Subscriber_Misc_4";
			public const string SecondarySearchField_Subscriber_Misc_5 = "SecondarySearchField_Subscriber_Misc_5";
			public const string SecondarySearchField_Site = "SecondarySearchField_Site";
			public const string SecondarySearchField_Organization_Name = "SecondarySearchField_Organization_Name";
			/// <summary>
			/// Profile_Name has no key column with a matching stem at the top of this table, unlike
			/// Site and Organization_Name.
			/// </summary>
			public const string SecondarySearchField_Profile_Name = "SecondarySearchField_Profile_Name";
			public const string SecondarySearchField_Telephone_Control_Officer_Group = "SecondarySearchField_Telephone_Control_Officer_Group";
			public const string SecondarySearchField_Commanding_Officer = "SecondarySearchField_Commanding_Officer";
			public const string SecondarySearchField_SubscriberNotes = "SecondarySearchField_SubscriberNotes";
			/// <summary>
			/// The last three columns share the Certificate_ stem and close the list; a column
			/// appended after them leaves every existing index unchanged.
			/// </summary>
			public const string SecondarySearchField_Certificate_User_Name = "SecondarySearchField_Certificate_User_Name";
			public const string SecondarySearchField_Certificate_Serial_Number = "SecondarySearchField_Certificate_Serial_Number";
			public const string SecondarySearchField_Certificate_EDIPI = "SecondarySearchField_Certificate_EDIPI";
		}
	}
}
