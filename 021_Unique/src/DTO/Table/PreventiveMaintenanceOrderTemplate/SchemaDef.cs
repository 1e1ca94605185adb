/*
 * Holds the physical column names of the PreventiveMaintenanceOrderTemplate table/view as
 * compile-time constants, which SchemaName reads to build bare or table-qualified names. Because
 * they are const, C# copies each value into every assembly that reads it, so changing a value here
 * only takes effect elsewhere once those callers are recompiled.
 */
namespace Unique.DTO.Table.PreventiveMaintenanceOrderTemplate
{
    /// <summary>
    /// Constants that are the physical names for the columns in the PreventiveMaintenanceOrderTemplate table/view
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Serves as the table/view name and as the prefix that SchemaName puts in front of every
        /// column when includeTableName is true.
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceOrderTemplate";
        /// <summary>
        /// Column name strings are not always the same as their constant names, so always read the
        /// string to know the physical spelling.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// The physical name is spelled in one word with no underscores, unlike the later
        /// Days_to_Due_Date and Contact_ columns.
        /// </summary>
        public const string FdPreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdAccountGUID = "AccountGUID";
        /// <summary>
        /// The physical name is spelled with a lower-case "uid" as "TCOGuid", unlike the other GUID
        /// columns, and any comparison that is case-sensitive must match that spelling.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        /// <summary>
        /// The constant has no underscores, but the physical column is "Days_to_Due_Date", so
        /// callers must use this constant and not the C# name.
        /// </summary>
        public const string FdDaystoDueDate = "Days_to_Due_Date";
        public const string FdContactName = "Contact_Name";
        public const string FdContactPhone = "Contact_Phone";
        /// <summary>
        /// The numbered series runs from 1 to 30 with no gaps, and each value ends in "_" followed
        /// by its number, for example FdOrderTroubleMisc12 is "Order_Trouble_Misc_12".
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
