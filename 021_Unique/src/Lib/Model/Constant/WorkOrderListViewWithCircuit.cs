/*
 * Lists the column names of the WorkOrderListViewWithCircuit source for code that builds or reads
 * queries against it. The Fields array holds all 84 names, and the nested Field class repeats each
 * one as a constant in the same order. Nothing in the code links the two, so every column change
 * has to be made in both places. Compared with WorkOrderListViewExpanded, this list adds
 * Circuit_Name and Circuit_Misc_1 through Circuit_Misc_20. It also drops columns such as
 * Resource_Mgr and Description and puts some shared columns in a different order.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Static, so it can't be instantiated or inherited, and all access goes through the type name.
    /// </summary>
    public static class WorkOrderListViewWithCircuit
    {
        /// <summary>
        /// A const, so its value is compiled into calling assemblies, which must be rebuilt to see
        /// a change. Each Field constant below behaves the same way.
        /// </summary>
        public const string TableName = "WorkOrderListViewWithCircuit";

        /// <summary>
        /// Holds 84 entries in three runs: 34 named columns, then Order_Trouble_Misc_1 to 30, then
        /// Circuit_Misc_1 to 20. Only the reference is readonly, so an element that any caller
        /// assigns changes the one shared array for everyone. Because the order here matches
        /// Field's declarations, the two lists can be compared line by line when one of them is
        /// edited.
        /// </summary>
        public static readonly string[] Fields = new string[] {
			"GUID",
			"Order_Number",
			"Alternate_Order_Number",
			"Open_Date",
			"Due_Date",
			"Circuit_Name",
			"Work_Order_Category",
			"Close_Date",
			"Total_Hours_Open",
			"Total_Hours_Past_Due",
			"WorkFlowGUID",
			"Work_Center_Name",
			"Created_by_User_GUID",
			"Current_Status",
			"SiteGUID",
			"SwitchGUID",
			"BuildingGUID",
			"OrganizationGUID",
			"SubscriberGUID",
			"AccountGUID",
			"Contact_Name",
			"Contact_Phone",
			"SentToUserGUID",
			"WorkCenterGUID",
			"IsTroubleTicket",
			"Work_Flow_Name",
			"User_Name",
			"Site",
			"Switch_Name",
			"Building_Name",
			"Organization_Name",
			"Subscriber_Last_Name",
			"Subscriber_First_Name",
			"Account_Number",
			"Order_Trouble_Misc_1",
			"Order_Trouble_Misc_2",
			"Order_Trouble_Misc_3",
			"Order_Trouble_Misc_4",
			"Order_Trouble_Misc_5",
			"Order_Trouble_Misc_6",
			"Order_Trouble_Misc_7",
			"Order_Trouble_Misc_8",
			"Order_Trouble_Misc_9",
			"Order_Trouble_Misc_10",
			"Order_Trouble_Misc_11",
			"Order_Trouble_Misc_12",
			"Order_Trouble_Misc_13",
			"Order_Trouble_Misc_14",
			"Order_Trouble_Misc_15",
			"Order_Trouble_Misc_16",
			"Order_Trouble_Misc_17",
			"Order_Trouble_Misc_18",
			"Order_Trouble_Misc_19",
			"Order_Trouble_Misc_20",
			"Order_Trouble_Misc_21",
			"Order_Trouble_Misc_22",
			"Order_Trouble_Misc_23",
			"Order_Trouble_Misc_24",
			"Order_Trouble_Misc_25",
			"Order_Trouble_Misc_26",
			"Order_Trouble_Misc_27",
			"Order_Trouble_Misc_28",
			"Order_Trouble_Misc_29",
			"Order_Trouble_Misc_30",
			"Circuit_Misc_1",
			"Circuit_Misc_2",
			"Circuit_Misc_3",
			"Circuit_Misc_4",
			"Circuit_Misc_5",
			"Circuit_Misc_6",
			"Circuit_Misc_7",
			"Circuit_Misc_8",
			"Circuit_Misc_9",
			"Circuit_Misc_10",
			"Circuit_Misc_11",
			"Circuit_Misc_12",
			"Circuit_Misc_13",
			"Circuit_Misc_14",
			"Circuit_Misc_15",
			"Circuit_Misc_16",
			"Circuit_Misc_17",
			"Circuit_Misc_18",
			"Circuit_Misc_19",
			"Circuit_Misc_20",
		};

        /// <summary>
        /// One constant per column, each equal to its own identifier. For example,
        /// Field.Circuit_Misc_7 is "Circuit_Misc_7", and a misspelt member name fails to compile.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Order_Number = "Order_Number";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            /// <summary>
            /// Sits right after Due_Date and before Work_Order_Category. WorkOrderListViewExpanded
            /// has no circuit column and places Work_Order_Category after Close_Date.
            /// </summary>
            public const string Circuit_Name = "Circuit_Name";
            public const string Work_Order_Category = "Work_Order_Category";
            public const string Close_Date = "Close_Date";
            public const string Total_Hours_Open = "Total_Hours_Open";
            public const string Total_Hours_Past_Due = "Total_Hours_Past_Due";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string Work_Center_Name = "Work_Center_Name";
            /// <summary>
            /// Uses a lower-case "by", like the other list classes, while WorkOrderMain's constant
            /// has a capital "By".
            /// </summary>
            public const string Created_by_User_GUID = "Created_by_User_GUID";
            public const string Current_Status = "Current_Status";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string AccountGUID = "AccountGUID";
            public const string Contact_Name = "Contact_Name";
            public const string Contact_Phone = "Contact_Phone";
            public const string SentToUserGUID = "SentToUserGUID";
            public const string WorkCenterGUID = "WorkCenterGUID";
            public const string IsTroubleTicket = "IsTroubleTicket";
            /// <summary>
            /// Spelled Work_Flow_Name with an underscore between "Work" and "Flow". This matches
            /// the Phone list class but not the WorkFlow_Name of the expanded list.
            /// </summary>
            public const string Work_Flow_Name = "Work_Flow_Name";
            public const string User_Name = "User_Name";
            /// <summary>
            /// Site, Switch_Name and Building_Name come in this order here, while the expanded list
            /// puts Building_Name before Switch_Name. Lookups by name are unaffected; only code
            /// that compares the lists by position would notice.
            /// </summary>
            public const string Site = "Site";
            public const string Switch_Name = "Switch_Name";
            public const string Building_Name = "Building_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            public const string Account_Number = "Account_Number";
            /// <summary>
            /// The thirty Order_Trouble_Misc names match those in WorkOrderMain and the other list
            /// classes, one for one.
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
            /// Circuit_Misc_1 to Circuit_Misc_20 are the only Circuit_Misc names in these constant
            /// classes. There are 20 of them, against 30 Order_Trouble_Misc columns.
            /// </summary>
            public const string Circuit_Misc_1 = "Circuit_Misc_1";
            public const string Circuit_Misc_2 = "Circuit_Misc_2";
            public const string Circuit_Misc_3 = "Circuit_Misc_3";
            public const string Circuit_Misc_4 = "Circuit_Misc_4";
            public const string Circuit_Misc_5 = "Circuit_Misc_5";
            public const string Circuit_Misc_6 = "Circuit_Misc_6";
            public const string Circuit_Misc_7 = "Circuit_Misc_7";
            public const string Circuit_Misc_8 = "Circuit_Misc_8";
            public const string Circuit_Misc_9 = "Circuit_Misc_9";
            public const string Circuit_Misc_10 = "Circuit_Misc_10";
            public const string Circuit_Misc_11 = "Circuit_Misc_11";
            public const string Circuit_Misc_12 = "Circuit_Misc_12";
            public const string Circuit_Misc_13 = "Circuit_Misc_13";
            public const string Circuit_Misc_14 = "Circuit_Misc_14";
            public const string Circuit_Misc_15 = "Circuit_Misc_15";
            public const string Circuit_Misc_16 = "Circuit_Misc_16";
            public const string Circuit_Misc_17 = "Circuit_Misc_17";
            public const string Circuit_Misc_18 = "Circuit_Misc_18";
            public const string Circuit_Misc_19 = "Circuit_Misc_19";
            public const string Circuit_Misc_20 = "Circuit_Misc_20";
        }
    }
}
