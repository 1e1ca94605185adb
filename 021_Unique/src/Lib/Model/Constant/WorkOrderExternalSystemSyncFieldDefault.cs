/*
 * Holds the name WorkOrderExternalSystemSyncFieldDefault and fifty-one field names, listed in the
 * Fields array and repeated one by one in the nested Field class in the same order. The list
 * starts with GUID and WorkOrderExternalSystemSyncMainGUID and runs through twenty-one named
 * fields ending at WorkOrderCategoryGUID. Thirty numbered Order_Trouble_Misc fields follow. The
 * same fifty-one names, in the same order, appear in WorkOrderExternalSystemSyncFieldMap.
 * Forty-seven of them appear with identical spelling in WorkOrderListView; the four that do not
 * are WorkOrderExternalSystemSyncMainGUID, Created_By_User_GUID, TCOGuid and
 * WorkOrderCategoryGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderExternalSystemSyncFieldDefault
    {
        public const string TableName = "WorkOrderExternalSystemSyncFieldDefault";
        /// <summary>
        /// Fifty-one entries, in the same order as the constants in Field: Fields[0] is GUID,
        /// Fields[21] is Order_Trouble_Misc_1 and Fields[50] is Order_Trouble_Misc_30.
        /// </summary>
        public static readonly string[] Fields = new[] { "GUID", "WorkOrderExternalSystemSyncMainGUID", "SiteGUID", "WorkFlowGUID", "Description", "Created_By_User_GUID", "Open_Date", "Close_Date", "Current_Status", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "AccountGUID", "Alternate_Order_Number", "Contact_Name", "Contact_Phone", "IsTroubleTicket", "TCOGuid", "Due_Date", "WorkOrderCategoryGUID", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30" };

        /// <summary>
        /// These are constants rather than readonly fields, so they can serve as switch case labels
        /// and attribute arguments. Their values are copied into every assembly that uses them at
        /// compile time, so changing one requires rebuilding those assemblies.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Spelled exactly as the class name WorkOrderExternalSystemSyncMain with GUID
            /// appended.
            /// </summary>
            public const string WorkOrderExternalSystemSyncMainGUID = "WorkOrderExternalSystemSyncMainGUID";
            public const string SiteGUID = "SiteGUID";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string Description = "Description";
            /// <summary>
            /// Spelled with a capital B. WorkOrderListView spells the similar name
            /// Created_by_User_GUID, and == on strings is ordinal and case-sensitive, so it treats
            /// the two as different.
            /// </summary>
            public const string Created_By_User_GUID = "Created_By_User_GUID";
            public const string Open_Date = "Open_Date";
            public const string Close_Date = "Close_Date";
            public const string Current_Status = "Current_Status";
            public const string BuildingGUID = "BuildingGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string AccountGUID = "AccountGUID";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Phone = "Contact_Phone";
            public const string IsTroubleTicket = "IsTroubleTicket";
            /// <summary>
            /// Keeps the mixed casing TCOGuid, unlike the upper-case GUID suffix on the other
            /// names.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string Due_Date = "Due_Date";
            public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
            /// <summary>
            /// First of thirty numbered fields; the numbers run 1 to 30 without gaps, both here and
            /// in Fields.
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
            /// Last entry, matching Fields[50]. A field added after it must also be appended to
            /// Fields to keep the two lists aligned.
            /// </summary>
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
        }
    }
}
