/*
 * Names the WorkProjectRMPendingApproval source and its 43 columns as const strings, with Fields
 * and the nested Field class in the same order. The first 36 names, GUID through
 * General_Order_Date_5, match WorkProjectWithManagerRef name for name and position for position.
 * The last seven are Site, Organization_Name, Building_Name, Total_Pending_Resource_Approval,
 * Circuit_Name, Directory_Number and Resource_Approval_Status. Callers hold compiled copies of the
 * values, so edits need those callers rebuilt.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkProjectRMPendingApproval
	{
		public const string TableName = "WorkProjectRMPendingApproval";
		/// <summary>
		/// Package_Action comes before Package_Type here, the reverse of WorkProjectNoteList, so
		/// index-based readers must use this array. Total_Pending_Resource_Approval has the same
		/// name as the second column of WorkProjectRMPendingApprovalSource.
		/// </summary>
		public static readonly string[] Fields = { "GUID", "General_Order_Number", "SiteGUID", "Description", "CreatedByUserGUID", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "TCOGuid", "AccountGUID", "Alternate_Project_Name", "Contact_Name", "Contact_Phone", "Notes", "Project_Open_Date", "Project_Close_Date", "Package_Name", "Package_Action", "Package_Type", "Component_Name", "General_Order_Miscellaneous_1", "General_Order_Miscellaneous_2", "General_Order_Miscellaneous_3", "General_Order_Miscellaneous_4", "General_Order_Miscellaneous_5", "General_Order_Miscellaneous_6", "General_Order_Miscellaneous_7", "General_Order_Miscellaneous_8", "General_Order_Miscellaneous_9", "General_Order_Miscellaneous_10", "General_Order_Date_1", "General_Order_Date_2", "General_Order_Date_3", "General_Order_Date_4", "General_Order_Date_5", "Site", "Organization_Name", "Building_Name", "Total_Pending_Resource_Approval", "Circuit_Name", "Directory_Number", "Resource_Approval_Status" };

		/// <summary>
		/// One constant per column, with each identifier equal to its string. A comparison against
		/// a row's column name gives the same result whether it uses the constant or the Fields
		/// entry.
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
			/// <summary>
			/// The ten miscellaneous and five date slots fill positions 22 to 36 of Fields, the
			/// same positions they hold in the manager-reference sources.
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
			/// <summary>
			/// From here on, the names differ from WorkProjectWithManagerRef, which ends with
			/// RMGuidResolved and Subscriber_Name instead.
			/// </summary>
			public const string Site = "Site";
			public const string Organization_Name = "Organization_Name";
			public const string Building_Name = "Building_Name";
			public const string Total_Pending_Resource_Approval = "Total_Pending_Resource_Approval";
			public const string Circuit_Name = "Circuit_Name";
			public const string Directory_Number = "Directory_Number";
			public const string Resource_Approval_Status = "Resource_Approval_Status";

		}
	}
}
