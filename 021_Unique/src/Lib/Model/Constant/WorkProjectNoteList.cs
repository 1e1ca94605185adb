/*
 * Holds the source name WorkProjectNoteList and its 45 column names. Note details such as date,
 * subject, text, author and category sit alongside descriptive columns for site, creator,
 * building, switch, organization, subscriber, account, contact, project dates, package and
 * component. It also has ten miscellaneous slots and five date slots. Fields and the nested Field
 * class list the same names in the same order. Every value is a const string equal to its
 * identifier and is compiled into any code that uses it.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectNoteList
	{
		public const string TableName = "WorkProjectNoteList";
		/// <summary>
		/// This array has Package_Name, Package_Type and Package_Action in that order.
		/// WorkProjectRMPendingApproval, WorkProjectWithManagerRef and WorkProjectWithManagerRefTCO
		/// put Package_Action before Package_Type, so any positional mapping has to use this
		/// class's own array rather than one from a sibling class.
		/// </summary>
		public static readonly string[] Fields = { "GUID", "General_Order_Number", "Note_Date_and_Time", "Note_Subject", "Note_Text", "Note_Author_Name", "General_Order_Note_Category", "SiteGUID", "Site", "Description", "Created_By_User_Name", "Created_By_First_Name", "Created_By_Last_Name", "Created_By_Email_Address", "Building_Name", "Switch_Name", "Organization_Name", "Subscriber_First_Name", "Subscriber_Last_Name", "Account_Number", "Alternate_Project_Name", "Contact_Name", "Contact_Phone", "Notes", "Project_Open_Date", "Project_Close_Date", "Package_Name", "Package_Type", "Package_Action", "Component_Name", "General_Order_Miscellaneous_1", "General_Order_Miscellaneous_2", "General_Order_Miscellaneous_3", "General_Order_Miscellaneous_4", "General_Order_Miscellaneous_5", "General_Order_Miscellaneous_6", "General_Order_Miscellaneous_7", "General_Order_Miscellaneous_8", "General_Order_Miscellaneous_9", "General_Order_Miscellaneous_10", "General_Order_Date_1", "General_Order_Date_2", "General_Order_Date_3", "General_Order_Date_4", "General_Order_Date_5" };

		/// <summary>
		/// Gives compile-checked names for single columns. A typo in a constant name fails the
		/// build, while a typo in a raw string literal would not.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string General_Order_Number = "General_Order_Number";
			public const string Note_Date_and_Time = "Note_Date_and_Time";
			public const string Note_Subject = "Note_Subject";
			public const string Note_Text = "Note_Text";
			public const string Note_Author_Name = "Note_Author_Name";
			public const string General_Order_Note_Category = "General_Order_Note_Category";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string Description = "Description";
			public const string Created_By_User_Name = "Created_By_User_Name";
			public const string Created_By_First_Name = "Created_By_First_Name";
			public const string Created_By_Last_Name = "Created_By_Last_Name";
			public const string Created_By_Email_Address = "Created_By_Email_Address";
			public const string Building_Name = "Building_Name";
			public const string Switch_Name = "Switch_Name";
			public const string Organization_Name = "Organization_Name";
			public const string Subscriber_First_Name = "Subscriber_First_Name";
			public const string Subscriber_Last_Name = "Subscriber_Last_Name";
			public const string Account_Number = "Account_Number";
			public const string Alternate_Project_Name = "Alternate_Project_Name";
			public const string Contact_Name = "Contact_Name";
			public const string Contact_Phone = "Contact_Phone";
			public const string Notes = "Notes";
			public const string Project_Open_Date = "Project_Open_Date";
			public const string Project_Close_Date = "Project_Close_Date";
			public const string Package_Name = "Package_Name";
			public const string Package_Type = "Package_Type";
			public const string Package_Action = "Package_Action";
			public const string Component_Name = "Component_Name";
			/// <summary>
			/// The ten miscellaneous and five date slots use the same names in several sources of
			/// this namespace. A helper that walks General_Order_Miscellaneous_1 to _10 and
			/// General_Order_Date_1 to _5 by name finds them here as well.
			/// </summary>
			public const string General_Order_Miscellaneous_1 = "General_Order_Miscellaneous_1";
			public const string General_Order_Miscellaneous_2 = "General_Order_Miscellaneous_2";
			public const string General_Order_Miscellaneous_3 = "General_Order_Miscellaneous_3";
			public const string General_Order_Miscellaneous_4 = "General_Order_Miscellaneous_4";
			public const string General_Order_Miscellaneous_5 = "General_Order_Miscellaneous_5";
			public const string General_Order_Miscellaneous_6 = "General_Order_Miscellaneous_6";
			public const string General_Order_Miscellaneous_7 = "General_Order_Miscellaneous_7";
			public const string General_Order_Miscellaneous_8 = "General_Order_Miscellaneous_8";
			public const string General_Order_Miscellaneous_9 = "General_Order_Miscellaneous_9";
			public const string General_Order_Miscellaneous_10 = "General_Order_Miscellaneous_10";
			public const string General_Order_Date_1 = "General_Order_Date_1";
			public const string General_Order_Date_2 = "General_Order_Date_2";
			public const string General_Order_Date_3 = "General_Order_Date_3";
			public const string General_Order_Date_4 = "General_Order_Date_4";
			public const string General_Order_Date_5 = "General_Order_Date_5";

		}
	}
}
