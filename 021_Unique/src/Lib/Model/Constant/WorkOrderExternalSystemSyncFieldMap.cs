/*
 * Holds the name WorkOrderExternalSystemSyncFieldMap and the same fifty-one field names, in the
 * same order, as WorkOrderExternalSystemSyncFieldDefault, so a given index into either Fields
 * array selects the same name. The names are kept twice, as the Fields array and as the nested
 * Field constants, and both copies must change together. Only the TableName string differs between
 * the two classes.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderExternalSystemSyncFieldMap
    {
        public const string TableName = "WorkOrderExternalSystemSyncFieldMap";
        /// <summary>
        /// For every index i from 0 to 50, Fields[i] equals Fields[i] of
        /// WorkOrderExternalSystemSyncFieldDefault; for example, index 18 is TCOGuid in both. The
        /// array is one shared instance whose elements any caller can overwrite, since readonly
        /// guards only the reference.
        /// </summary>
        public static readonly string[] Fields = new[] { "GUID", "WorkOrderExternalSystemSyncMainGUID", "SiteGUID", "WorkFlowGUID", "Description", "Created_By_User_GUID", "Open_Date", "Close_Date", "Current_Status", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "AccountGUID", "Alternate_Order_Number", "Contact_Name", "Contact_Phone", "IsTroubleTicket", "TCOGuid", "Due_Date", "WorkOrderCategoryGUID", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30" };

        /// <summary>
        /// A static nested class cannot be instantiated, so each name is read as
        /// WorkOrderExternalSystemSyncFieldMap.Field plus the member name. As consts, these values
        /// are embedded into callers when they compile.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string WorkOrderExternalSystemSyncMainGUID = "WorkOrderExternalSystemSyncMainGUID";
            public const string SiteGUID = "SiteGUID";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string Description = "Description";
            public const string Created_By_User_GUID = "Created_By_User_GUID";
            public const string Open_Date = "Open_Date";
            public const string Close_Date = "Close_Date";
            public const string Current_Status = "Current_Status";
            public const string BuildingGUID = "BuildingGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// Capital A here. WorkOrderHeader spells it accountGUID, which a case-sensitive
            /// comparison does not match; OrganizationGUID and organizationGUID differ in the same
            /// way.
            /// </summary>
            public const string AccountGUID = "AccountGUID";
            /// <summary>
            /// Alternate_Order_Number is spelled the same here as in WorkOrderHeader and
            /// WorkOrderListView.
            /// </summary>
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Phone = "Contact_Phone";
            public const string IsTroubleTicket = "IsTroubleTicket";
            public const string TCOGuid = "TCOGuid";
            /// <summary>
            /// Due_Date is shared in identical spelling with WorkOrderHeader and WorkOrderListView.
            /// </summary>
            public const string Due_Date = "Due_Date";
            /// <summary>
            /// Ends in GUID, while WorkOrderListView instead has Work_Order_Category, a different
            /// string.
            /// </summary>
            public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
            /// <summary>
            /// Sits at Fields[21], directly after the twenty-one named fields.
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
            /// Final entry at Fields[50]. Adding a field means appending to both Fields and Field,
            /// and doing the same in WorkOrderExternalSystemSyncFieldDefault if the two lists are
            /// to stay identical.
            /// </summary>
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
        }
    }
}
