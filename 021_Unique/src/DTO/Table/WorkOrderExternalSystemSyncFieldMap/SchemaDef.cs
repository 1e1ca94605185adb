/*
 * Declares the stored spelling of each column in the WorkOrderExternalSystemSyncFieldMap table,
 * and of the table name itself, as public string constants. Queries can then name a column through
 * a checked member instead of a typed literal. The constant names drop the underscores and add a
 * Fd prefix, while the values keep the database spelling: FdOpenDate holds "Open_Date" and
 * FdTCOGuid holds "TCOGuid". Because these are const fields, C# copies each value into every
 * assembly that reads it at compile time, so a changed value only reaches callers once they are
 * rebuilt.
 */
namespace Unique.DTO.Table.WorkOrderExternalSystemSyncFieldMap
{
    /// <summary>
    /// Holds only constants and no instance state. The values are bare column names with no table
    /// prefix, so a caller that joins tables must qualify them itself.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "WorkOrderExternalSystemSyncFieldMap";
		public const string FdGUID = "GUID";
		public const string FdWorkOrderExternalSystemSyncMainGUID = "WorkOrderExternalSystemSyncMainGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdDescription = "Description";
		public const string FdCreatedByUserGUID = "Created_By_User_GUID";
		public const string FdOpenDate = "Open_Date";
		public const string FdCloseDate = "Close_Date";
		public const string FdCurrentStatus = "Current_Status";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdAccountGUID = "AccountGUID";
		public const string FdAlternateOrderNumber = "Alternate_Order_Number";
		public const string FdContactName = "Contact_Name";
		public const string FdContactPhone = "Contact_Phone";
		public const string FdIsTroubleTicket = "IsTroubleTicket";
		public const string FdTCOGuid = "TCOGuid";
		public const string FdDueDate = "Due_Date";
		public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
		/// <summary>
		/// Thirty numbered columns follow, Order_Trouble_Misc_1 through Order_Trouble_Misc_30. Each
		/// is named FdOrderTroubleMiscN, with N matching the suffix of its value.
		/// </summary>
		public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1";
		public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";
		public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3";
		public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4";
		public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5";
		public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6";
		public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7";
		public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8";
		public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9";
		public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10";
		public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11";
		public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12";
		public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13";
		public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14";
		public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15";
		public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16";
		public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17";
		public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18";
		public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19";
		public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20";
		public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21";
		public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22";
		public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23";
		public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24";
		public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25";
		public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26";
		public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27";
		public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28";
		public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29";
		public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
    }
}
