/*
 * Names the WorkProjectWithManagerRefTCO source and its 39 columns as const strings, with Fields
 * and the nested Field class in the same order. The first 38 names repeat
 * WorkProjectWithManagerRef exactly, ending with RMGuidResolved and Subscriber_Name, and
 * TCOGuidResolved is appended as the 39th. Because the values are const, each referencing assembly
 * keeps its own copy of the strings until it is rebuilt.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectWithManagerRefTCO
	{
		public const string TableName = "WorkProjectWithManagerRefTCO";
		/// <summary>
		/// The extra column is appended rather than inserted, so indexes 0 to 37 line up with
		/// WorkProjectWithManagerRef.Fields. Code written against that array reads the same
		/// positions here, and only index 38 is new.
		/// </summary>
		public static readonly string[] Fields = { "GUID", "General_Order_Number", "SiteGUID", "Description", "CreatedByUserGUID", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "TCOGuid", "AccountGUID", "Alternate_Project_Name", "Contact_Name", "Contact_Phone", "Notes", "Project_Open_Date", "Project_Close_Date", "Package_Name", "Package_Action", "Package_Type", "Component_Name", "General_Order_Miscellaneous_1", "General_Order_Miscellaneous_2", "General_Order_Miscellaneous_3", "General_Order_Miscellaneous_4", "General_Order_Miscellaneous_5", "General_Order_Miscellaneous_6", "General_Order_Miscellaneous_7", "General_Order_Miscellaneous_8", "General_Order_Miscellaneous_9", "General_Order_Miscellaneous_10", "General_Order_Date_1", "General_Order_Date_2", "General_Order_Date_3", "General_Order_Date_4", "General_Order_Date_5", "RMGuidResolved", "Subscriber_Name", "TCOGuidResolved" };

		/// <summary>
		/// These constants can appear in switch cases and attribute arguments because they are
		/// const. The static readonly Fields array cannot.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string General_Order_Number = "General_Order_Number";
			public const string SiteGUID = "SiteGUID";
			public const string Description = "Description";
			public const string CreatedByUserGUID = "CreatedByUserGUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			/// <summary>
			/// TCOGuid stays at index 9, and TCOGuidResolved is a separate column at the end, so a
			/// row can hold both.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string AccountGUID = "AccountGUID";
			public const string Alternate_Project_Name = "Alternate_Project_Name";
			public const string Contact_Name = "Contact_Name";
			public const string Contact_Phone = "Contact_Phone";
			public const string Notes = "Notes";
			public const string Project_Open_Date = "Project_Open_Date";
			public const string Project_Close_Date = "Project_Close_Date";
			public const string Package_Name = "Package_Name";
			public const string Package_Action = "Package_Action";
			public const string Package_Type = "Package_Type";
			public const string Component_Name = "Component_Name";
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
			public const string RMGuidResolved = "RMGuidResolved";
			public const string Subscriber_Name = "Subscriber_Name";
			/// <summary>
			/// This is the only constant not present in WorkProjectWithManagerRef.Field. Moving it
			/// anywhere but the end breaks the index alignment with that class.
			/// </summary>
			public const string TCOGuidResolved = "TCOGuidResolved";

		}
	}
}
