/*
 * Lists the 58 columns of the BulkImportWorkOrder table as string constants in two forms: the
 * ordered Fields array for code that walks every column, and one const per name in the nested
 * Field class for code that needs a single column. The two lists hold the same names in the same
 * order. Adding, removing or reordering a column means editing both.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Shares its work-order columns, General_Order_Number through Order_Trouble_Misc_30, with
    /// BulkImportProjectWorkOrderDefault, in the same order. Around them it adds import status
    /// columns, Order_Number, and the file and record references.
    /// </summary>
    public static class BulkImportWorkOrder
    {
        /// <summary>
        /// The table name matches the class name exactly, with no tbl prefix, unlike
        /// BulkImportProjectWorkOrderDefault. Being a const, it is compiled into the code that
        /// reads it.
        /// </summary>
        public const string TableName = "BulkImportWorkOrder";
        /// <summary>
        /// 58 names in all: 4 leading columns (GUID, Import_Status, Import_Process_Notes,
        /// Order_Number), 21 work-order columns, 30 Order_Trouble_Misc columns and 3 import
        /// references, so 4 + 21 + 30 + 3 = 58.
        /// </summary>
        public readonly static string[] Fields = new string[] {
             "GUID", "Import_Status", "Import_Process_Notes", "Order_Number", "General_Order_Number", "SiteGUID", "WorkFlowGUID", "Description", "Open_Date", "Close_Date", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "CustomerCodeGUID", "AccountGUID", "Alternate_Order_Number", "Contact_Name", "Contact_Phone", "TCOGuid", "Due_Date", "WorkOrderCategoryGUID", "Note_Subject", "Note_Text", "Note_Category", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30", "BulkImportProjectGUID", "BulkImportFileGUID", "ImportedRecordGUID"
        };
        /// <summary>
        /// Every const's value equals its identifier, so Field.Order_Number and the literal
        /// "Order_Number" name the same column.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Import_Status = "Import_Status";
            public const string Import_Process_Notes = "Import_Process_Notes";
            /// <summary>
            /// Order_Number is present here but not in BulkImportProjectWorkOrderDefault, while
            /// General_Order_Number and Alternate_Order_Number exist in both tables. A default row
            /// therefore has no value to copy into this column.
            /// </summary>
            public const string Order_Number = "Order_Number";
            public const string General_Order_Number = "General_Order_Number";
            public const string SiteGUID = "SiteGUID";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string Description = "Description";
            public const string Open_Date = "Open_Date";
            public const string Close_Date = "Close_Date";
            public const string BuildingGUID = "BuildingGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string AccountGUID = "AccountGUID";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Phone = "Contact_Phone";
            /// <summary>
            /// TCOGuid keeps a mixed-case Guid suffix where neighbouring columns use GUID, and the
            /// stored string carries the same casing.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string Due_Date = "Due_Date";
            public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
            public const string Note_Subject = "Note_Subject";
            public const string Note_Text = "Note_Text";
            public const string Note_Category = "Note_Category";
            /// <summary>
            /// Order_Trouble_Misc_1 is at zero-based index 25 in Fields and Order_Trouble_Misc_30
            /// at index 54. So misc column k sits at index 24 + k, two places later than in
            /// BulkImportProjectWorkOrderDefault.
            /// </summary>
            public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
            public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
            public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
            public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
            public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
            public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
            public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
            public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
            public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
            public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
            public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
            public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
            public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
            public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
            public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
            public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
            public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
            public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
            public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
            public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
            public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
            public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
            public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
            public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
            public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
            public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
            public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
            public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
            public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
            /// <summary>
            /// BulkImportProjectGUID sits near the end here, at index 55, whereas
            /// BulkImportProjectWorkOrderDefault has it second. Code mapping columns between the
            /// two tables must match them by name, not by position.
            /// </summary>
            public const string BulkImportProjectGUID = "BulkImportProjectGUID";
            public const string BulkImportFileGUID = "BulkImportFileGUID";
            public const string ImportedRecordGUID = "ImportedRecordGUID";
        }
    }
}
