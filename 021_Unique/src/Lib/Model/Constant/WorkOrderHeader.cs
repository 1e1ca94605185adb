/*
 * Holds the name WorkOrderHeader and forty-two field names, given as the ordered Fields array and
 * again as constants in the nested Field class. Twelve named fields, from GUID to IsTroubleTicket,
 * are followed by thirty numbered Order_Trouble_Misc fields. Two names, accountGUID and
 * organizationGUID, start with a lower-case letter, unlike AccountGUID and OrganizationGUID in the
 * sync and list classes.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderHeader
    {
        public const string TableName = "WorkOrderHeader";
        /// <summary>
        /// Forty-two entries in Field order. Fields[11] is IsTroubleTicket and Fields[12] is
        /// Order_Trouble_Misc_1, so the numbered run fills indexes 12 to 41.
        /// </summary>
        public static readonly string[] Fields = new[] { "GUID", "WorkFlowGUID", "Order_Number", "Alternate_Order_Number", "Due_Date", "Description", "Portal_Request", "accountGUID", "organizationGUID", "SiteGUID", "SubscriberGUID", "IsTroubleTicket", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30" };

        /// <summary>
        /// Const members are compiled into their callers, so changing a value here without
        /// rebuilding dependent assemblies leaves them using the old string.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string WorkFlowGUID = "WorkFlowGUID";
            /// <summary>
            /// Order_Number appears here and in WorkOrderDescriptionView and WorkOrderListView, but
            /// not among the sync classes' fields.
            /// </summary>
            public const string Order_Number = "Order_Number";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Due_Date = "Due_Date";
            public const string Description = "Description";
            /// <summary>
            /// Among these classes, only WorkOrderListView shares Portal_Request.
            /// </summary>
            public const string Portal_Request = "Portal_Request";
            /// <summary>
            /// Lower-case a. String equality with == is ordinal and case-sensitive, so this does
            /// not equal WorkOrderListView.Field.AccountGUID.
            /// </summary>
            public const string accountGUID = "accountGUID";
            /// <summary>
            /// Same lower-case first letter as accountGUID, which sets it apart from
            /// OrganizationGUID elsewhere.
            /// </summary>
            public const string organizationGUID = "organizationGUID";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string IsTroubleTicket = "IsTroubleTicket";
            /// <summary>
            /// The numbered run starts at Fields[12]. Its thirty names match the last thirty in
            /// WorkOrderListView and in both sync classes.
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
            /// Last of Fields, at index 41. Anything added after it goes at the end of both lists.
            /// </summary>
            public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
        }
    }
}
