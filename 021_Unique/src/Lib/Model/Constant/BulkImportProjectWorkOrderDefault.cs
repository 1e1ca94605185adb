/*
 * Gives the column names of the tblBulkImportProjectWorkOrderDefault table as string constants in
 * two forms. The Fields array lists all 53 names in column order, for code that walks every
 * column. The nested Field class gives each name as its own const, for code that needs just one
 * column. Both lists hold the same names in the same order, so adding, removing or reordering a
 * column means editing both of them.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Its columns match those of BulkImportWorkOrder with five differences: it has no
    /// Import_Status, Import_Process_Notes, Order_Number, BulkImportFileGUID or ImportedRecordGUID.
    /// Also, BulkImportProjectGUID comes second here instead of near the end.
    /// </summary>
    public static class BulkImportProjectWorkOrderDefault
    {
        /// <summary>
        /// Unlike the other table names in this folder, this one carries a tbl prefix. Because it
        /// is a const, its value is copied into each assembly that reads it at build time, so a
        /// rename only reaches those assemblies once they are rebuilt.
        /// </summary>
        public const string TableName = "tblBulkImportProjectWorkOrderDefault";
        /// <summary>
        /// Holds 53 names: 23 fixed columns followed by Order_Trouble_Misc_1 through
        /// Order_Trouble_Misc_30, so 23 + 30 = 53. Being static readonly rather than const, the
        /// array is built once before first use, and its order is the order any code walking it
        /// will see.
        /// </summary>
        public readonly static string[] Fields = new string[] {
             "GUID", "BulkImportProjectGUID", "General_Order_Number", "SiteGUID", "WorkFlowGUID", "Description", "Open_Date", "Close_Date", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "CustomerCodeGUID", "AccountGUID", "Alternate_Order_Number", "Contact_Name", "Contact_Phone", "TCOGuid", "Due_Date", "WorkOrderCategoryGUID", "Note_Subject", "Note_Text", "Note_Category", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30"
        };
        /// <summary>
        /// Each const here holds exactly its own identifier as its value. So Field.Due_Date can
        /// stand in for the literal "Due_Date", and the compiler catches a misspelt member where it
        /// could not catch a misspelt literal.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string BulkImportProjectGUID = "BulkImportProjectGUID";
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
            /// Spelled TCOGuid, with a mixed-case Guid suffix where its neighbours end in GUID, and
            /// the stored string keeps that casing. Code that builds these names by pattern must
            /// not assume the GUID suffix.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string Due_Date = "Due_Date";
            public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
            public const string Note_Subject = "Note_Subject";
            public const string Note_Text = "Note_Text";
            public const string Note_Category = "Note_Category";
            /// <summary>
            /// The thirty Order_Trouble_Misc columns are numbered from 1, and there is no
            /// Order_Trouble_Misc_0. A loop building these names should run from 1 to 30 inclusive.
            /// In Fields, misc column k sits at zero-based index 22 + k, so Order_Trouble_Misc_1 is
            /// at index 23 and Order_Trouble_Misc_30 at index 52.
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
            /// <summary>
            /// Order_Trouble_Misc_30 is the last column here: this table has no import reference
            /// columns after the misc block, unlike BulkImportWorkOrder.
            /// </summary>
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
        }
    }
}
