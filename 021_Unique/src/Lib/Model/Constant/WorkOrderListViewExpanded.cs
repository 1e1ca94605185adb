/*
 * Names the columns of the WorkOrderListViewExpanded source as plain strings, so code that builds
 * or reads queries against it can use compile-checked names instead of typing literals. The outer
 * class holds the source name and a Fields array with all 68 column names. The nested Field class
 * repeats the same 68 names, one constant each and in the same order. The two lists are separate
 * literals that no code ties together, so a column that is added, removed or renamed must be
 * changed in both.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Static, so it is never instantiated. Callers reach every member through the type name, as in
    /// WorkOrderListViewExpanded.Field.GUID.
    /// </summary>
    public static class WorkOrderListViewExpanded
    {
        /// <summary>
        /// Being const, this string is copied into each assembly that uses it when that assembly is
        /// compiled. A change here reaches those callers only after they are rebuilt, and the same
        /// holds for every Field constant below.
        /// </summary>
        public const string TableName = "WorkOrderListViewExpanded";

        /// <summary>
        /// Holds 68 names: 38 named columns followed by Order_Trouble_Misc_1 through
        /// Order_Trouble_Misc_30. readonly fixes only the array reference, so any caller can still
        /// overwrite an element, and every other user of this one shared array would see that
        /// change. The trailing comma after the last element is legal C# and lets a name be
        /// appended without editing the line above it.
        /// </summary>
        public static readonly string[] Fields = new string[] {
			"GUID",
			"Order_Number",
			"Alternate_Order_Number",
			"Open_Date",
			"Due_Date",
			"Close_Date",
			"Total_Hours_Open",
			"Total_Hours_Past_Due",
			"WorkFlowGUID",
			"Work_Order_Category",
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
			"Resource_Mgr",
			"Telephone_Control_Officer_Group",
			"Assigned_User",
			"Description",
			"Portal_Request",
			"Site",
			"Building_Name",
			"Switch_Name",
			"Organization_Name",
			"Subscriber_Last_Name",
			"Subscriber_First_Name",
			"WorkFlow_Name",
			"User_Name",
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
        /// Gives each column its own member, so a misspelt member name fails to compile instead of
        /// producing a string that names no column. Each value is exactly its own identifier:
        /// Field.Due_Date is "Due_Date".
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Order_Number = "Order_Number";
            public const string Alternate_Order_Number = "Alternate_Order_Number";
            public const string Open_Date = "Open_Date";
            public const string Due_Date = "Due_Date";
            public const string Close_Date = "Close_Date";
            public const string Total_Hours_Open = "Total_Hours_Open";
            public const string Total_Hours_Past_Due = "Total_Hours_Past_Due";
            public const string WorkFlowGUID = "WorkFlowGUID";
            public const string Work_Order_Category = "Work_Order_Category";
            public const string Work_Center_Name = "Work_Center_Name";
            /// <summary>
            /// Spelled with a lower-case "by". WorkOrderMain.Field.Created_By_User_GUID uses a
            /// capital "By", so the two constants are different strings.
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
            /// Resource_Mgr, Telephone_Control_Officer_Group, Assigned_User, Description and
            /// Portal_Request appear in this list class but not in the Circuit or Phone list
            /// classes.
            /// </summary>
            public const string Resource_Mgr = "Resource_Mgr";
            public const string Telephone_Control_Officer_Group = "Telephone_Control_Officer_Group";
            public const string Assigned_User = "Assigned_User";
            public const string Description = "Description";
            public const string Portal_Request = "Portal_Request";
            public const string Site = "Site";
            public const string Building_Name = "Building_Name";
            public const string Switch_Name = "Switch_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Subscriber_Last_Name = "Subscriber_Last_Name";
            public const string Subscriber_First_Name = "Subscriber_First_Name";
            /// <summary>
            /// Written WorkFlow_Name here, while the Circuit and Phone list classes use
            /// Work_Flow_Name. A constant from one class can't stand in for the other.
            /// </summary>
            public const string WorkFlow_Name = "WorkFlow_Name";
            public const string User_Name = "User_Name";
            public const string Account_Number = "Account_Number";
            /// <summary>
            /// Order_Trouble_Misc_1 to Order_Trouble_Misc_30 run without gaps and carry the same
            /// names as in WorkOrderMain and the other two list classes.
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
