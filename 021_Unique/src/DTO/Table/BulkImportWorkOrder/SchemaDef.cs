/*
 * Holds the database names for the BulkImportWorkOrder source as string constants: one for the
 * table or view and one for each of its 58 columns. SchemaName reads these constants to build
 * plain or table-qualified column names, so each name is spelled out only here. Because they are
 * const, the C# compiler copies their values into every assembly that reads them, and those
 * assemblies must be rebuilt to see a changed value.
 */
namespace Unique.DTO.Table.BulkImportWorkOrder
{
    /// <summary>
    ///  Schema Definition Class of DTO of the Table source named BulkImportWorkOrder.
    /// </summary>    
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName uses this both as the table name it reports and as the prefix before the dot
        /// in qualified names, so changing it changes every qualified column name at once.
        /// </summary>
        public const string TableOrViewName = "BulkImportWorkOrder";

        /// <summary>
        /// Identifier
        ///</summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Constant names and column names differ in form. FdImportStatus holds Import_Status with
        /// an underscore, so the value, not the identifier, is the text that names the column.
        /// </summary>
        public const string FdImportStatus = "Import_Status";
        public const string FdImportProcessNotes = "Import_Process_Notes";
        public const string FdOrderNumber = "Order_Number";
        public const string FdGeneralOrderNumber = "General_Order_Number";
        /// <summary>
        /// Identifier columns such as SiteGUID hold the constant name minus its Fd prefix, with no
        /// underscores, unlike the descriptive columns around them.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdDescription = "Description";
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdAlternateOrderNumber = "Alternate_Order_Number";
        public const string FdContactName = "Contact_Name";
        public const string FdContactPhone = "Contact_Phone";
        /// <summary>
        /// TCOGuid is the only column value here ending in Guid rather than GUID, and the string
        /// keeps that exact casing.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        public const string FdDueDate = "Due_Date";
        public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
        public const string FdNoteSubject = "Note_Subject";
        public const string FdNoteText = "Note_Text";
        public const string FdNoteCategory = "Note_Category";
        /// <summary>
        /// The thirty OrderTroubleMisc columns follow one pattern: FdOrderTroubleMiscN holds
        /// Order_Trouble_Misc_N, with N from 1 to 30. For example, FdOrderTroubleMisc7 holds
        /// Order_Trouble_Misc_7.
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
        /// <summary>
        /// The last three columns carry no underscores, like the other identifier columns, and end
        /// the list in the same order in which Compare.IsMatch checks them.
        /// </summary>
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdBulkImportFileGUID = "BulkImportFileGUID";
        public const string FdImportedRecordGUID = "ImportedRecordGUID";
    }
}
