/*
 * Column-name constants for the WorkProjectWithManagerRefTCO view, which SchemaName reads to build
 * plain or table-qualified names. Because these are const fields, their values are copied into any
 * code that uses them, so a changed value takes effect only after that code is recompiled.
 */
namespace Unique.DTO.View.WorkProjectWithManagerRefTCO
{
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName puts this before a column name, joined by a dot, when a qualified name is
		/// asked for.
		/// </summary>
		public const string TableOrViewName = "WorkProjectWithManagerRefTCO";
		public const string FdGUID = "GUID";
		/// <summary>
		/// Constant names drop the underscores that the column names carry: FdGeneralOrderNumber
		/// maps to General_Order_Number.
		/// </summary>
		public const string FdGeneralOrderNumber = "General_Order_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdDescription = "Description";
		public const string FdCreatedByUserGUID = "CreatedByUserGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// Casing follows the column exactly, so TCOGuid keeps its lowercase letters, and
		/// TCOGuidResolved below matches its own column.
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		public const string FdAccountGUID = "AccountGUID";
		public const string FdAlternateProjectName = "Alternate_Project_Name";
		public const string FdContactName = "Contact_Name";
		public const string FdContactPhone = "Contact_Phone";
		public const string FdNotes = "Notes";
		public const string FdProjectOpenDate = "Project_Open_Date";
		public const string FdProjectCloseDate = "Project_Close_Date";
		public const string FdPackageName = "Package_Name";
		public const string FdPackageAction = "Package_Action";
		public const string FdPackageType = "Package_Type";
		public const string FdComponentName = "Component_Name";
		/// <summary>
		/// The number stays in the column name after an underscore, so FdGeneralOrderMiscellaneous1
		/// is General_Order_Miscellaneous_1; the series runs from 1 to 10.
		/// </summary>
		public const string FdGeneralOrderMiscellaneous1 = "General_Order_Miscellaneous_1";
		public const string FdGeneralOrderMiscellaneous2 = "General_Order_Miscellaneous_2";
		public const string FdGeneralOrderMiscellaneous3 = "General_Order_Miscellaneous_3";
		public const string FdGeneralOrderMiscellaneous4 = "General_Order_Miscellaneous_4";
		public const string FdGeneralOrderMiscellaneous5 = "General_Order_Miscellaneous_5";
		public const string FdGeneralOrderMiscellaneous6 = "General_Order_Miscellaneous_6";
		public const string FdGeneralOrderMiscellaneous7 = "General_Order_Miscellaneous_7";
		public const string FdGeneralOrderMiscellaneous8 = "General_Order_Miscellaneous_8";
		public const string FdGeneralOrderMiscellaneous9 = "General_Order_Miscellaneous_9";
		public const string FdGeneralOrderMiscellaneous10 = "General_Order_Miscellaneous_10";
		/// <summary>
		/// Date columns follow the same pattern, numbered 1 to 5.
		/// </summary>
		public const string FdGeneralOrderDate1 = "General_Order_Date_1";
		public const string FdGeneralOrderDate2 = "General_Order_Date_2";
		public const string FdGeneralOrderDate3 = "General_Order_Date_3";
		public const string FdGeneralOrderDate4 = "General_Order_Date_4";
		public const string FdGeneralOrderDate5 = "General_Order_Date_5";
		public const string FdRMGuidResolved = "RMGuidResolved";
		public const string FdSubscriberName = "Subscriber_Name";
		public const string FdTCOGuidResolved = "TCOGuidResolved";
	}
}
