#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
// ReSharper disable CheckNamespace
// ReSharper disable InconsistentNaming
    /// <summary>
    /// Represents our CircuitByActiveAccount table
    /// </summary>
    public static class CircuitByActiveAccount 
    {
        /// <summary>
        /// The table name for CircuitByActiveAccount table in the database
        /// </summary>
        public const string TableName = "CircuitByActiveAccount";

        /// <summary>
        /// A string array containing all of the CircuitByActiveAccount fields
        /// </summary>
        public static readonly string[] Fields = new [] {"GUID","Circuit_Name","Circuit_Type","Site","Account_Number_for_One_Time_Charges","Organization_for_One_Time_Charges","Billing_Start_Date_for_One_Time_Charges","Billing_End_Date_for_One_Time_Charges","Account_Number_for_Recurring_Charges","Organization_for_Recurring_Charges","Billing_Start_Date_for_Recurring_Charges","Billing_End_Date_for_Recurring_Charges","CircuitTypeGUID","SiteGUID","OrganizationGUID","SubscriberGUID","TCOGuid","Circuit_Description","Default_Needed_Paths","Trouble_Restoration_Priority","Bandwidth","Circuit_Misc_1","Circuit_Misc_2","Circuit_Misc_3","Circuit_Misc_4","Circuit_Misc_5","Circuit_Misc_6","Circuit_Misc_7","Circuit_Misc_8","Circuit_Misc_9","Circuit_Misc_10","Official","Circuit_Misc_11","Circuit_Misc_12","Circuit_Misc_13","Circuit_Misc_14","Circuit_Misc_15","Circuit_Misc_16","Circuit_Misc_17","Circuit_Misc_18","Circuit_Misc_19","Circuit_Misc_20","Notes","Circuit_Misc_21","Circuit_Misc_22","Circuit_Misc_23","Circuit_Misc_24","Circuit_Misc_25","Circuit_Misc_26","Circuit_Misc_27","Circuit_Misc_28","Circuit_Misc_29","Circuit_Misc_30","Circuit_Misc_31","Circuit_Misc_32","Circuit_Misc_33","Circuit_Misc_34","Circuit_Misc_35","Circuit_Misc_36","Circuit_Misc_37","Circuit_Misc_38","Circuit_Misc_39","Circuit_Misc_40"};       
      
        public static class Field
        {

            /// <summary>
            /// The GUID field is used to uniquely identify a row within our database, and is used to access individual rows directly.
            /// </summary>
            public const string GUID = "GUID";

            /// <summary>
            /// The Circuit_Name is what uniquely identifies a circuit within our database.  It follows the naming template.
            /// </summary>
            public const string Circuit_Name = "Circuit_Name";

            /// <summary>
            /// The type of circuit -- VLAN, VOIP, etc.
            /// </summary>
            public const string Circuit_Type = "Circuit_Type";
            public const string Site = "Site";
            public const string Account_Number_for_One_Time_Charges = "Account_Number_for_One_Time_Charges";
            public const string Organization_for_One_Time_Charges = "Organization_for_One_Time_Charges";
            public const string Billing_Start_Date_for_One_Time_Charges = "Billing_Start_Date_for_One_Time_Charges";
            public const string Billing_End_Date_for_One_Time_Charges = "Billing_End_Date_for_One_Time_Charges";
            public const string Account_Number_for_Recurring_Charges = "Account_Number_for_Recurring_Charges";
            public const string Organization_for_Recurring_Charges = "Organization_for_Recurring_Charges";
            public const string Billing_Start_Date_for_Recurring_Charges = "Billing_Start_Date_for_Recurring_Charges";
            public const string Billing_End_Date_for_Recurring_Charges = "Billing_End_Date_for_Recurring_Charges";
            public const string CircuitTypeGUID = "CircuitTypeGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string TCOGuid = "TCOGuid";
            public const string Circuit_Description = "Circuit_Description";
            public const string Default_Needed_Paths = "Default_Needed_Paths";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Bandwidth = "Bandwidth";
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
            public const string Official = "Official";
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
            public const string Notes = "Notes";
            public const string Circuit_Misc_21 = "Circuit_Misc_21";
            public const string Circuit_Misc_22 = "Circuit_Misc_22";
            public const string Circuit_Misc_23 = "Circuit_Misc_23";
            public const string Circuit_Misc_24 = "Circuit_Misc_24";
            public const string Circuit_Misc_25 = "Circuit_Misc_25";
            public const string Circuit_Misc_26 = "Circuit_Misc_26";
            public const string Circuit_Misc_27 = "Circuit_Misc_27";
            public const string Circuit_Misc_28 = "Circuit_Misc_28";
            public const string Circuit_Misc_29 = "Circuit_Misc_29";
            public const string Circuit_Misc_30 = "Circuit_Misc_30";
            public const string Circuit_Misc_31 = "Circuit_Misc_31";
            public const string Circuit_Misc_32 = "Circuit_Misc_32";
            public const string Circuit_Misc_33 = "Circuit_Misc_33";
            public const string Circuit_Misc_34 = "Circuit_Misc_34";
            public const string Circuit_Misc_35 = "Circuit_Misc_35";
            public const string Circuit_Misc_36 = "Circuit_Misc_36";
            public const string Circuit_Misc_37 = "Circuit_Misc_37";
            public const string Circuit_Misc_38 = "Circuit_Misc_38";
            public const string Circuit_Misc_39 = "Circuit_Misc_39";
            public const string Circuit_Misc_40 = "Circuit_Misc_40";
        }
    }
    /// <summary>
    /// Represents our CircuitByLocation table
    /// </summary>
    public static class CircuitByLocation 
    {
        /// <summary>
        /// The table name for CircuitByLocation table in the database
        /// </summary>
        public const string TableName = "CircuitByLocation";

        /// <summary>
        /// A string array containing all of the CircuitByLocation fields
        /// </summary>
        public static readonly string[] Fields = new [] {"GUID","Circuit_Type","Site","Organization_Name","Building_Name","Directory_Building_Name","Floor","Room","Jack","Connectivity_Misc_1","Connectivity_Misc_2","Connectivity_Misc_3","Circuit_Name","CircuitTypeGUID","SiteGUID","OrganizationGUID","SubscriberGUID","TCOGuid","Circuit_Description","Default_Needed_Paths","Trouble_Restoration_Priority","Bandwidth","Circuit_Misc_1","Circuit_Misc_2","Circuit_Misc_3","Circuit_Misc_4","Circuit_Misc_5","Circuit_Misc_6","Circuit_Misc_7","Circuit_Misc_8","Circuit_Misc_9","Circuit_Misc_10","Official","Circuit_Misc_11","Circuit_Misc_12","Circuit_Misc_13","Circuit_Misc_14","Circuit_Misc_15","Circuit_Misc_16","Circuit_Misc_17","Circuit_Misc_18","Circuit_Misc_19","Circuit_Misc_20","Notes","Circuit_Misc_21","Circuit_Misc_22","Circuit_Misc_23","Circuit_Misc_24","Circuit_Misc_25","Circuit_Misc_26","Circuit_Misc_27","Circuit_Misc_28","Circuit_Misc_29","Circuit_Misc_30","Circuit_Misc_31","Circuit_Misc_32","Circuit_Misc_33","Circuit_Misc_34","Circuit_Misc_35","Circuit_Misc_36","Circuit_Misc_37","Circuit_Misc_38","Circuit_Misc_39","Circuit_Misc_40","CircuitGUID","Segment_Number","Local_Circuit_ID","Segment_Description","Segment_Miscellaneous_1","Segment_Miscellaneous_2","Segment_Miscellaneous_3","Segment_Miscellaneous_4","Segment_Miscellaneous_5","DB_Gain"};       
      
        public static class Field
        {

            /// <summary>
            /// The GUID field is used to uniquely identify a row within our database, and is used to access individual rows directly.
            /// </summary>
            public const string GUID = "GUID";

            /// <summary>
            /// The type of circuit -- VLAN, VOIP, etc.
            /// </summary>
            public const string Circuit_Type = "Circuit_Type";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Building_Name = "Building_Name";
            public const string Directory_Building_Name = "Directory_Building_Name";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
            public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
            public const string Connectivity_Misc_3 = "Connectivity_Misc_3";

            /// <summary>
            /// The Circuit_Name is what uniquely identifies a circuit within our database.  It follows the naming template.
            /// </summary>
            public const string Circuit_Name = "Circuit_Name";
            public const string CircuitTypeGUID = "CircuitTypeGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string TCOGuid = "TCOGuid";
            public const string Circuit_Description = "Circuit_Description";
            public const string Default_Needed_Paths = "Default_Needed_Paths";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Bandwidth = "Bandwidth";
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
            public const string Official = "Official";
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
            public const string Notes = "Notes";
            public const string Circuit_Misc_21 = "Circuit_Misc_21";
            public const string Circuit_Misc_22 = "Circuit_Misc_22";
            public const string Circuit_Misc_23 = "Circuit_Misc_23";
            public const string Circuit_Misc_24 = "Circuit_Misc_24";
            public const string Circuit_Misc_25 = "Circuit_Misc_25";
            public const string Circuit_Misc_26 = "Circuit_Misc_26";
            public const string Circuit_Misc_27 = "Circuit_Misc_27";
            public const string Circuit_Misc_28 = "Circuit_Misc_28";
            public const string Circuit_Misc_29 = "Circuit_Misc_29";
            public const string Circuit_Misc_30 = "Circuit_Misc_30";
            public const string Circuit_Misc_31 = "Circuit_Misc_31";
            public const string Circuit_Misc_32 = "Circuit_Misc_32";
            public const string Circuit_Misc_33 = "Circuit_Misc_33";
            public const string Circuit_Misc_34 = "Circuit_Misc_34";
            public const string Circuit_Misc_35 = "Circuit_Misc_35";
            public const string Circuit_Misc_36 = "Circuit_Misc_36";
            public const string Circuit_Misc_37 = "Circuit_Misc_37";
            public const string Circuit_Misc_38 = "Circuit_Misc_38";
            public const string Circuit_Misc_39 = "Circuit_Misc_39";
            public const string Circuit_Misc_40 = "Circuit_Misc_40";
            public const string CircuitGUID = "CircuitGUID";
            public const string Segment_Number = "Segment_Number";

            /// <summary>
            /// The Local_Circuit_ID is the carrier&apos;s identification of the circuit.
            /// </summary>
            public const string Local_Circuit_ID = "Local_Circuit_ID";
            public const string Segment_Description = "Segment_Description";
            public const string Segment_Miscellaneous_1 = "Segment_Miscellaneous_1";
            public const string Segment_Miscellaneous_2 = "Segment_Miscellaneous_2";
            public const string Segment_Miscellaneous_3 = "Segment_Miscellaneous_3";
            public const string Segment_Miscellaneous_4 = "Segment_Miscellaneous_4";
            public const string Segment_Miscellaneous_5 = "Segment_Miscellaneous_5";
            public const string DB_Gain = "DB_Gain";
        }
    }
    /// <summary>
    /// Represents our CircuitConnectivity table
    /// </summary>
    public static class CircuitConnectivity 
    {
        /// <summary>
        /// The table name for CircuitConnectivity table in the database
        /// </summary>
        public const string TableName = "CircuitConnectivity";

        /// <summary>
        /// A string array containing all of the CircuitConnectivity fields
        /// </summary>
        public static readonly string[] Fields = new [] {"GUID","Circuit_Type","Site","Organization_Name","Building_Name","Directory_Building_Name","Floor","Room","Jack","Connectivity_Misc_1","Connectivity_Misc_2","Connectivity_Misc_3","Cross_Building","Cross_Directory_Building_Name","Cross_Terminal","Cross_Connection","Cross_Path_Number","Terminal_Position","Path_Position","Circuit_Name","CircuitTypeGUID","SiteGUID","OrganizationGUID","SubscriberGUID","TCOGuid","Circuit_Description","Default_Needed_Paths","Trouble_Restoration_Priority","Bandwidth","Circuit_Misc_1","Circuit_Misc_2","Circuit_Misc_3","Circuit_Misc_4","Circuit_Misc_5","Circuit_Misc_6","Circuit_Misc_7","Circuit_Misc_8","Circuit_Misc_9","Circuit_Misc_10","Official","Circuit_Misc_11","Circuit_Misc_12","Circuit_Misc_13","Circuit_Misc_14","Circuit_Misc_15","Circuit_Misc_16","Circuit_Misc_17","Circuit_Misc_18","Circuit_Misc_19","Circuit_Misc_20","Notes","Circuit_Misc_21","Circuit_Misc_22","Circuit_Misc_23","Circuit_Misc_24","Circuit_Misc_25","Circuit_Misc_26","Circuit_Misc_27","Circuit_Misc_28","Circuit_Misc_29","Circuit_Misc_30","Circuit_Misc_31","Circuit_Misc_32","Circuit_Misc_33","Circuit_Misc_34","Circuit_Misc_35","Circuit_Misc_36","Circuit_Misc_37","Circuit_Misc_38","Circuit_Misc_39","Circuit_Misc_40","CircuitGUID","Segment_Number","Local_Circuit_ID","Segment_Description","Segment_Miscellaneous_1","Segment_Miscellaneous_2","Segment_Miscellaneous_3","Segment_Miscellaneous_4","Segment_Miscellaneous_5","DB_Gain"};       
      
        public static class Field
        {

            /// <summary>
            /// The GUID field is used to uniquely identify a row within our database, and is used to access individual rows directly.
            /// </summary>
            public const string GUID = "GUID";

            /// <summary>
            /// The type of circuit -- VLAN, VOIP, etc.
            /// </summary>
            public const string Circuit_Type = "Circuit_Type";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Building_Name = "Building_Name";
            public const string Directory_Building_Name = "Directory_Building_Name";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
            public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
            public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
            public const string Cross_Building = "Cross_Building";
            public const string Cross_Directory_Building_Name = "Cross_Directory_Building_Name";
            public const string Cross_Terminal = "Cross_Terminal";
            public const string Cross_Connection = "Cross_Connection";
            public const string Cross_Path_Number = "Cross_Path_Number";
            public const string Terminal_Position = "Terminal_Position";
            public const string Path_Position = "Path_Position";

            /// <summary>
            /// The Circuit_Name is what uniquely identifies a circuit within our database.  It follows the naming template.
            /// </summary>
            public const string Circuit_Name = "Circuit_Name";
            public const string CircuitTypeGUID = "CircuitTypeGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string TCOGuid = "TCOGuid";
            public const string Circuit_Description = "Circuit_Description";
            public const string Default_Needed_Paths = "Default_Needed_Paths";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Bandwidth = "Bandwidth";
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
            public const string Official = "Official";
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
            public const string Notes = "Notes";
            public const string Circuit_Misc_21 = "Circuit_Misc_21";
            public const string Circuit_Misc_22 = "Circuit_Misc_22";
            public const string Circuit_Misc_23 = "Circuit_Misc_23";
            public const string Circuit_Misc_24 = "Circuit_Misc_24";
            public const string Circuit_Misc_25 = "Circuit_Misc_25";
            public const string Circuit_Misc_26 = "Circuit_Misc_26";
            public const string Circuit_Misc_27 = "Circuit_Misc_27";
            public const string Circuit_Misc_28 = "Circuit_Misc_28";
            public const string Circuit_Misc_29 = "Circuit_Misc_29";
            public const string Circuit_Misc_30 = "Circuit_Misc_30";
            public const string Circuit_Misc_31 = "Circuit_Misc_31";
            public const string Circuit_Misc_32 = "Circuit_Misc_32";
            public const string Circuit_Misc_33 = "Circuit_Misc_33";
            public const string Circuit_Misc_34 = "Circuit_Misc_34";
            public const string Circuit_Misc_35 = "Circuit_Misc_35";
            public const string Circuit_Misc_36 = "Circuit_Misc_36";
            public const string Circuit_Misc_37 = "Circuit_Misc_37";
            public const string Circuit_Misc_38 = "Circuit_Misc_38";
            public const string Circuit_Misc_39 = "Circuit_Misc_39";
            public const string Circuit_Misc_40 = "Circuit_Misc_40";
            public const string CircuitGUID = "CircuitGUID";
            public const string Segment_Number = "Segment_Number";

            /// <summary>
            /// The Local_Circuit_ID is the carrier&apos;s identification of the circuit.
            /// </summary>
            public const string Local_Circuit_ID = "Local_Circuit_ID";
            public const string Segment_Description = "Segment_Description";
            public const string Segment_Miscellaneous_1 = "Segment_Miscellaneous_1";
            public const string Segment_Miscellaneous_2 = "Segment_Miscellaneous_2";
            public const string Segment_Miscellaneous_3 = "Segment_Miscellaneous_3";
            public const string Segment_Miscellaneous_4 = "Segment_Miscellaneous_4";
            public const string Segment_Miscellaneous_5 = "Segment_Miscellaneous_5";
            public const string DB_Gain = "DB_Gain";
        }
    }
    /// <summary>
    /// Represents our CircuitList table
    /// </summary>
    public static class CircuitList 
    {
        /// <summary>
        /// The table name for CircuitList table in the database
        /// </summary>
        public const string TableName = "CircuitList";

        /// <summary>
        /// A string array containing all of the CircuitList fields
        /// </summary>
        public static readonly string[] Fields = new [] {"GUID","Circuit_Name","CircuitTypeGUID","SiteGUID","OrganizationGUID","Site","ResourceManagerGUID","Organization_Path","Organization_Name","Circuit_Type","BillingAccountGUID","Account_Number","Billing_Start_Date","Billing_End_Date","Local_Circuit_ID","BuildingGUID","Building_Name","First_Connection_Name","First_Path_Number","Floor","Room","TCOGuidResolved","SubscriberGUID","Circuit_Description","Default_Needed_Paths","Trouble_Restoration_Priority","Bandwidth","Circuit_Misc_1","Circuit_Misc_2","Circuit_Misc_3","Circuit_Misc_4","Circuit_Misc_5","Circuit_Misc_6","Circuit_Misc_7","Circuit_Misc_8","Circuit_Misc_9","Circuit_Misc_10","Official","Circuit_Misc_11","Circuit_Misc_12","Circuit_Misc_13","Circuit_Misc_14","Circuit_Misc_15","Circuit_Misc_16","Circuit_Misc_17","Circuit_Misc_18","Circuit_Misc_19","Circuit_Misc_20","Notes","Circuit_Misc_21","Circuit_Misc_22","Circuit_Misc_23","Circuit_Misc_24","Circuit_Misc_25","Circuit_Misc_26","Circuit_Misc_27","Circuit_Misc_28","Circuit_Misc_29","Circuit_Misc_30","Circuit_Misc_31","Circuit_Misc_32","Circuit_Misc_33","Circuit_Misc_34","Circuit_Misc_35","Circuit_Misc_36","Circuit_Misc_37","Circuit_Misc_38","Circuit_Misc_39","Circuit_Misc_40"};       
      
        public static class Field
        {

            /// <summary>
            /// The GUID field is used to uniquely identify a row within our database, and is used to access individual rows directly.
            /// </summary>
            public const string GUID = "GUID";

            /// <summary>
            /// The Circuit_Name is what uniquely identifies a circuit within our database.  It follows the naming template.
            /// </summary>
            public const string Circuit_Name = "Circuit_Name";
            public const string CircuitTypeGUID = "CircuitTypeGUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Site = "Site";
            public const string ResourceManagerGUID = "ResourceManagerGUID";
            public const string Organization_Path = "Organization_Path";
            public const string Organization_Name = "Organization_Name";

            /// <summary>
            /// The type of circuit -- VLAN, VOIP, etc.
            /// </summary>
            public const string Circuit_Type = "Circuit_Type";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Account_Number = "Account_Number";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";

            /// <summary>
            /// The Local_Circuit_ID is the carrier&apos;s identification of the circuit.
            /// </summary>
            public const string Local_Circuit_ID = "Local_Circuit_ID";
            public const string BuildingGUID = "BuildingGUID";
            public const string Building_Name = "Building_Name";
            public const string First_Connection_Name = "First_Connection_Name";
            public const string First_Path_Number = "First_Path_Number";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string TCOGuidResolved = "TCOGuidResolved";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Circuit_Description = "Circuit_Description";
            public const string Default_Needed_Paths = "Default_Needed_Paths";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Bandwidth = "Bandwidth";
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
            public const string Official = "Official";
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
            public const string Notes = "Notes";
            public const string Circuit_Misc_21 = "Circuit_Misc_21";
            public const string Circuit_Misc_22 = "Circuit_Misc_22";
            public const string Circuit_Misc_23 = "Circuit_Misc_23";
            public const string Circuit_Misc_24 = "Circuit_Misc_24";
            public const string Circuit_Misc_25 = "Circuit_Misc_25";
            public const string Circuit_Misc_26 = "Circuit_Misc_26";
            public const string Circuit_Misc_27 = "Circuit_Misc_27";
            public const string Circuit_Misc_28 = "Circuit_Misc_28";
            public const string Circuit_Misc_29 = "Circuit_Misc_29";
            public const string Circuit_Misc_30 = "Circuit_Misc_30";
            public const string Circuit_Misc_31 = "Circuit_Misc_31";
            public const string Circuit_Misc_32 = "Circuit_Misc_32";
            public const string Circuit_Misc_33 = "Circuit_Misc_33";
            public const string Circuit_Misc_34 = "Circuit_Misc_34";
            public const string Circuit_Misc_35 = "Circuit_Misc_35";
            public const string Circuit_Misc_36 = "Circuit_Misc_36";
            public const string Circuit_Misc_37 = "Circuit_Misc_37";
            public const string Circuit_Misc_38 = "Circuit_Misc_38";
            public const string Circuit_Misc_39 = "Circuit_Misc_39";
            public const string Circuit_Misc_40 = "Circuit_Misc_40";
        }
    }
    /// <summary>
    /// Represents our CircuitNameTemplate table
    /// </summary>
    public static class CircuitNameTemplate 
    {
        /// <summary>
        /// The table name for CircuitNameTemplate table in the database
        /// </summary>
        public const string TableName = "CircuitNameTemplate";

        /// <summary>
        /// A string array containing all of the CircuitNameTemplate fields
        /// </summary>
        public static readonly string[] Fields = new [] {"GUID","Circuit_Name","Circuit_Name_Prefix","Circuit_Name_Starting_Number","Circuit_Name_Ending_Number","Circuit_Name_Suffix","Circuit_Name_Last_Number_Used"};       
      
        public static class Field
        {

            /// <summary>
            /// The GUID field is used to uniquely identify a row within our database, and is used to access individual rows directly.
            /// </summary>
            public const string GUID = "GUID";

            /// <summary>
            /// The Circuit_Name is what uniquely identifies a circuit within our database.  It follows the naming template.
            /// </summary>
            public const string Circuit_Name = "Circuit_Name";
            public const string Circuit_Name_Prefix = "Circuit_Name_Prefix";
            public const string Circuit_Name_Starting_Number = "Circuit_Name_Starting_Number";
            public const string Circuit_Name_Ending_Number = "Circuit_Name_Ending_Number";
            public const string Circuit_Name_Suffix = "Circuit_Name_Suffix";
            public const string Circuit_Name_Last_Number_Used = "Circuit_Name_Last_Number_Used";
        }
    }
    
// ReSharper restore InconsistentNaming
// ReSharper restore CheckNamespace    
}

#pragma warning restore 1591
