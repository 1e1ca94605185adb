/*
 * Names the OrderTrouble table and its 27 columns, as the ordered Fields array and as one Field
 * constant each, with identical text in identical order.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrderTrouble
    {
        public const string TableName = "OrderTrouble";
        /// <summary>
        /// Many of these names end in "GUID", but TCOGuid ends in lowercase "Guid", so exact-text
        /// matching on a "GUID" suffix will not find it.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Order_Number", "SiteGUID", "WorkFlowGUID", "CurrentTimeFrame", "Description", "Created_By_User_GUID", "Last_Opened_By_User_GUID", "Last_Opened", "Open_Date", "Close_Date", "System_Open_Date", "System_Close_Date", "Current_Status", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "CustomerCodeGUID", "AccountGUID", "Alternate_Order_Number", "Contact_Name", "Contact_Phone", "TCOGuid", "Due_Date", "Portal_Request", "WorkOrderCategoryGUID" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Order_Number = "Order_Number";
			public const string SiteGUID = "SiteGUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			/// <summary>
			/// CurrentTimeFrame is written without underscores, while Current_Status and the date
			/// columns use them, so each name has to be copied exactly.
			/// </summary>
			public const string CurrentTimeFrame = "CurrentTimeFrame";
			public const string Description = "Description";
			public const string Created_By_User_GUID = "Created_By_User_GUID";
			public const string Last_Opened_By_User_GUID = "Last_Opened_By_User_GUID";
			public const string Last_Opened = "Last_Opened";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			/// <summary>
			/// System_Open_Date and System_Close_Date are columns separate from Open_Date and
			/// Close_Date above.
			/// </summary>
			public const string System_Open_Date = "System_Open_Date";
			public const string System_Close_Date = "System_Close_Date";
			/// <summary>
			/// OrderTroubleWorkCenterAssoc spells its own status column CurrentStatus, without the
			/// underscore used here.
			/// </summary>
			public const string Current_Status = "Current_Status";
			public const string BuildingGUID = "BuildingGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string CustomerCodeGUID = "CustomerCodeGUID";
			public const string AccountGUID = "AccountGUID";
			public const string Alternate_Order_Number = "Alternate_Order_Number";
			public const string Contact_Name = "Contact_Name";
			public const string Contact_Phone = "Contact_Phone";
			public const string TCOGuid = "TCOGuid";
			public const string Due_Date = "Due_Date";
			public const string Portal_Request = "Portal_Request";
			public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
		}
    }
}
