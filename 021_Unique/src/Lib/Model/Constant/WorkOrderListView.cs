/*
 * Holds the name WorkOrderListView and fifty-eight field names, as the ordered Fields array and as
 * the nested Field constants. Twenty-eight named fields come first, ending with Portal_Request,
 * and thirty numbered Order_Trouble_Misc fields follow. This is the largest set among these
 * classes. It combines names also in WorkOrderHeader, such as Order_Number and Portal_Request,
 * with forty-seven of the fifty-one sync field names, plus names of its own such as
 * Total_Hours_Open, Resource_Mgr and Assigned_User.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderListView
    {
        public const string TableName = "WorkOrderListView";
        /// <summary>
        /// Fifty-eight entries: Fields[27] is Portal_Request, and Fields[28] through Fields[57] are
        /// Order_Trouble_Misc_1 to Order_Trouble_Misc_30. As a static readonly array it is one
        /// shared instance whose elements any caller can overwrite.
        /// </summary>
        public static readonly string[] Fields = new[] { "GUID", "Order_Number", "Alternate_Order_Number", "Open_Date", "Due_Date", "Close_Date", "Total_Hours_Open", "Total_Hours_Past_Due", "WorkFlowGUID", "Work_Order_Category", "Work_Center_Name", "Created_by_User_GUID", "Current_Status", "SiteGUID", "SwitchGUID", "BuildingGUID", "OrganizationGUID", "SubscriberGUID", "AccountGUID", "Contact_Name", "Contact_Phone", "SentToUserGUID", "WorkCenterGUID", "IsTroubleTicket", "Resource_Mgr", "Assigned_User", "Description", "Portal_Request", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30" };

        /// <summary>
        /// A nested static class, so each name is read as WorkOrderListView.Field plus the member
        /// name, and no instance can be made. Because these are consts, the names can be used as
        /// switch case labels.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Order_Number = "Order_Number";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            public const string Close_Date = "Close_Date";
            /// <summary>
            /// Among these classes, Total_Hours_Open and Total_Hours_Past_Due occur only here.
            /// </summary>
            public const string Total_Hours_Open = "Total_Hours_Open";
            public const string Total_Hours_Past_Due = "Total_Hours_Past_Due";
            public const string WorkFlowGUID = "WorkFlowGUID";
            /// <summary>
            /// Work_Order_Category has no GUID suffix, unlike WorkOrderCategoryGUID in the sync
            /// classes, so the two strings differ.
            /// </summary>
            public const string Work_Order_Category = "Work_Order_Category";
            public const string Work_Center_Name = "Work_Center_Name";
            /// <summary>
            /// Lower-case by. Under case-sensitive comparison, this differs from
            /// Created_By_User_GUID in the sync classes.
            /// </summary>
            public const string Created_by_User_GUID = "Created_by_User_GUID";
            public const string Current_Status = "Current_Status";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string BuildingGUID = "BuildingGUID";
            /// <summary>
            /// OrganizationGUID and AccountGUID are capitalised to match the sync classes, but not
            /// WorkOrderHeader's organizationGUID and accountGUID.
            /// </summary>
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string AccountGUID = "AccountGUID";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Phone = "Contact_Phone";
            /// <summary>
            /// SentToUserGUID and WorkCenterGUID appear in no other class here;
            /// WorkOrderDataField's OrderWorkCenterGUID is a different string.
            /// </summary>
            public const string SentToUserGUID = "SentToUserGUID";
            public const string WorkCenterGUID = "WorkCenterGUID";
            public const string IsTroubleTicket = "IsTroubleTicket";
            /// <summary>
            /// Resource_Mgr and Assigned_User are also found only in this class.
            /// </summary>
            public const string Resource_Mgr = "Resource_Mgr";
            public const string Assigned_User = "Assigned_User";
            public const string Description = "Description";
            public const string Portal_Request = "Portal_Request";
            /// <summary>
            /// The numbered run begins at index 28, after Portal_Request.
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
            /// Ends Fields at index 57. A field added here must be appended to Fields too, so both
            /// lists keep the same length and order.
            /// </summary>
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
        }
    }
}
