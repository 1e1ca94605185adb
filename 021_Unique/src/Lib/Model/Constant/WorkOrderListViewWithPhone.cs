/*
 * Lists the columns of the WorkOrderListViewWithPhone source as strings for query code to use.
 * Fields holds all 65 names in one array, and the nested Field class declares the same 65 as
 * constants in the same order. The two are separate literals, so a column change needs edits in
 * both. The shape follows WorkOrderListViewWithCircuit, with Phone_Number in place of
 * Circuit_Name, an added LastActivityDate, and no Circuit_Misc columns.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Static and holds only constants and one array, so it is used through the type name and never
    /// instantiated.
    /// </summary>
    public static class WorkOrderListViewWithPhone
    {
        /// <summary>
        /// Compiled as a const into every caller, so callers see an edit only once they are
        /// rebuilt.
        /// </summary>
        public const string TableName = "WorkOrderListViewWithPhone";

        /// <summary>
        /// Holds 65 entries: 35 named columns, then Order_Trouble_Misc_1 to Order_Trouble_Misc_30.
        /// readonly stops the field from being pointed at another array but doesn't stop writes to
        /// its elements. Any such write would be visible to every user of this shared array.
        /// </summary>
        public static readonly string[] Fields = new string[] {
			"GUID",
			"Order_Number",
			"Alternate_Order_Number",
			"Open_Date",
			"Due_Date",
			"Phone_Number",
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
			"LastActivityDate",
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
		};

        /// <summary>
        /// Each constant's value is its own identifier, so Field.Phone_Number is "Phone_Number" and
        /// a misspelt member is a compile error.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Order_Number = "Order_Number";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            /// <summary>
            /// Takes the place Circuit_Name holds in the circuit list, right after Due_Date. It is
            /// a separate column from Contact_Phone, which is also listed.
            /// </summary>
            public const string Phone_Number = "Phone_Number";
            public const string Work_Order_Category = "Work_Order_Category";
            public const string Close_Date = "Close_Date";
            public const string Total_Hours_Open = "Total_Hours_Open";
            public const string Total_Hours_Past_Due = "Total_Hours_Past_Due";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string Work_Center_Name = "Work_Center_Name";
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
            /// Appears in no other list class here. Unlike Open_Date or Due_Date, it is written
            /// without underscores.
            /// </summary>
            public const string LastActivityDate = "LastActivityDate";
            /// <summary>
            /// Spelled Work_Flow_Name, as in the circuit list, not WorkFlow_Name as in the expanded
            /// list.
            /// </summary>
            public const string Work_Flow_Name = "Work_Flow_Name";
            public const string User_Name = "User_Name";
            public const string Site = "Site";
            public const string Switch_Name = "Switch_Name";
            public const string Building_Name = "Building_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            public const string Account_Number = "Account_Number";
            /// <summary>
            /// These thirty numbered names are identical to the Order_Trouble_Misc names in
            /// WorkOrderMain.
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
