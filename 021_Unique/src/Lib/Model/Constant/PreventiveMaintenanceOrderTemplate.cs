/*
 * Holds the PreventiveMaintenanceOrderTemplate table name and its 44 column names, as the ordered
 * Fields array and as one const per column in the nested Field class, in the same order. The list
 * opens with GUID and PreventiveMaintenanceJobMainGUID, then nine further GUID columns, then
 * Days_to_Due_Date, Contact_Name and Contact_Phone. It ends with thirty numbered
 * Order_Trouble_Misc columns. Nothing ties Fields to Field, so an added or renamed column must go
 * into both.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceOrderTemplate {
        /// <summary>
        /// The class and the table share the name PreventiveMaintenanceOrderTemplate, which has no
        /// Job in it even though the second column is PreventiveMaintenanceJobMainGUID.
        /// </summary>
        public const string TableName = "PreventiveMaintenanceOrderTemplate";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobMainGUID", "SiteGUID", "WorkFlowGUID", "WorkOrderCategoryGUID", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "AccountGUID", "TCOGuid", "Days_to_Due_Date", "Contact_Name", "Contact_Phone", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30"
        };

        public static class Field {
            public const string GUID = "GUID";
            /// <summary>
            /// The reference column here is PreventiveMaintenanceJobMainGUID, as in the schedule
            /// and process classes. The task, device and subscriber classes use
            /// PreventiveMaintenanceJobGUID instead.
            /// </summary>
            public const string PreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
            public const string SiteGUID = "SiteGUID";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string AccountGUID = "AccountGUID";
            /// <summary>
            /// TCOGuid ends in Guid while the other reference columns here end in GUID; the
            /// constant keeps that casing.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            /// <summary>
            /// Days_to_Due_Date, Contact_Name and Contact_Phone are the only columns between the
            /// GUID block and the misc block.
            /// </summary>
            public const string Days_to_Due_Date = "Days_to_Due_Date";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Phone = "Contact_Phone";
            /// <summary>
            /// The 30 misc columns run from Order_Trouble_Misc_1 to Order_Trouble_Misc_30 without a
            /// gap, at positions 15 to 44 in Fields counting from 1. Adding a 31st means adding it
            /// to both lists.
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
        }
    }
}
