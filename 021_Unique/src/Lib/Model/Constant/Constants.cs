/*
 * Supplies string names for database tables and their columns, so calling code can refer to them
 * through identifiers instead of retyping literals. Each static class pairs a TableName constant
 * with a Fields array and a nested Field class. Field repeats the array's strings, one constant
 * per entry, in the same order. Nothing here holds state or runs logic, so no class depends on
 * another and no call order applies. TableName and the Field members are const and are copied into
 * calling code when it is compiled, while Fields is a static readonly array read at run time.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Status columns keyed by ServiceManagerGUID: start and completion dates, the last reported
    /// status and when it changed, a current-record and total-record pair, extra process text and
    /// the next expected run time.
    /// </summary>
    public static class ServiceManagerStatus
    {
        /// <summary>
        /// Here TableName equals the class name, but SetButtonFeature, SetButtonTempFeatureAdd,
        /// SetMainTempFeatureAdd and SetNote further down use a plural string, so build table
        /// references from TableName rather than from the class name.
        /// </summary>
        public const string TableName = "ServiceManagerStatus";
        /// <summary>
        /// Nine entries, each matching a Field constant in declaration order, so index 0 is
        /// ServiceManagerGUID and index 8 is Next_Expected_Process_Run_Time. The readonly keyword
        /// fixes only the array reference, not its elements: an assignment such as Fields[0] = "x"
        /// would change the array for every reader in the process.
        /// </summary>
        public static readonly string[] Fields =
        {
            "ServiceManagerGUID", "Date_Last_Started", "Date_Last_Completed", "Last_Reported_Status", "Status_Last_Updated_Date", "Process_Current_Record", "Total_Records_To_Process", "Additional_Process_Information", "Next_Expected_Process_Run_Time"
        };
        /// <summary>
        /// Each constant's identifier equals its string, so renaming a column means changing both
        /// the identifier and the literal. Because const values are compiled into callers, code in
        /// other assemblies keeps the old string until it is rebuilt.
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// This is the one name in this class that ServiceManagerStatusView does not share.
            /// That class uses GUID in the leading position instead.
            /// </summary>
            public const string ServiceManagerGUID = "ServiceManagerGUID";
            public const string Date_Last_Started = "Date_Last_Started";
            public const string Date_Last_Completed = "Date_Last_Completed";
            public const string Last_Reported_Status = "Last_Reported_Status";
            public const string Status_Last_Updated_Date = "Status_Last_Updated_Date";
            /// <summary>
            /// Process_Current_Record and Total_Records_To_Process are two separate columns.
            /// Nothing in this class combines them, so any progress figure, for example 40 of 200
            /// as 20 percent, is computed wherever the values are read.
            /// </summary>
            public const string Process_Current_Record = "Process_Current_Record";
            public const string Total_Records_To_Process = "Total_Records_To_Process";
            public const string Additional_Process_Information = "Additional_Process_Information";
            public const string Next_Expected_Process_Run_Time = "Next_Expected_Process_Run_Time";
        }
    }
    /// <summary>
    /// The last eight names here match ServiceManagerStatus's columns after ServiceManagerGUID,
    /// string for string. A constant from either class therefore yields the same column text. The
    /// first seven names add GUID and scheduling columns such as Start_Wait_Time_Sec,
    /// Cycle_Period_Sec, Startup_Type and Disabled.
    /// </summary>
    public static class ServiceManagerStatusView
    {
        public const string TableName = "ServiceManagerStatusView";
        /// <summary>
        /// Fifteen entries: GUID through Disabled at indices 0 to 6, then the eight shared status
        /// columns at 7 to 14. When adding a column, keep this array and Field in the same order.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "Service_Action_Name", "Start_Wait_Time_Sec", "Cycle_Period_Sec", "Startup_Type", "Notification_Level", "Disabled", "Date_Last_Started", "Date_Last_Completed", "Last_Reported_Status", "Status_Last_Updated_Date", "Process_Current_Record", "Total_Records_To_Process", "Additional_Process_Information", "Next_Expected_Process_Run_Time"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Service_Action_Name = "Service_Action_Name";
            /// <summary>
            /// The _Sec suffix belongs to the column string only. Nothing here converts seconds, so
            /// reading Start_Wait_Time_Sec or Cycle_Period_Sec as a TimeSpan happens wherever the
            /// value is consumed.
            /// </summary>
            public const string Start_Wait_Time_Sec = "Start_Wait_Time_Sec";
            public const string Cycle_Period_Sec = "Cycle_Period_Sec";
            public const string Startup_Type = "Startup_Type";
            public const string Notification_Level = "Notification_Level";
            public const string Disabled = "Disabled";
            public const string Date_Last_Started = "Date_Last_Started";
            public const string Date_Last_Completed = "Date_Last_Completed";
            public const string Last_Reported_Status = "Last_Reported_Status";
            public const string Status_Last_Updated_Date = "Status_Last_Updated_Date";
            public const string Process_Current_Record = "Process_Current_Record";
            public const string Total_Records_To_Process = "Total_Records_To_Process";
            public const string Additional_Process_Information = "Additional_Process_Information";
            public const string Next_Expected_Process_Run_Time = "Next_Expected_Process_Run_Time";
        }
    }
    /// <summary>
    /// Twenty names for one provider record: GUID and ServiceProvider_Name, a shipping address
    /// block, a billing address block, then Contact, Telephone_Number, Fax_Number, Email_Address,
    /// Url and Notes.
    /// </summary>
    public static class ServiceProvider
    {
        public const string TableName = "ServiceProvider";
        /// <summary>
        /// Shipping columns sit at zero-based indices 2 to 7 and billing columns at 8 to 13. Each
        /// block runs Address_Line_1, Address_Line_2, City, State, Country, Postal_Code, so
        /// index-based code can reach a billing column by adding six to its shipping counterpart,
        /// for example Shipping_City at 4 and Billing_City at 10.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "ServiceProvider_Name", "Shipping_Address_Line_1", "Shipping_Address_Line_2", "Shipping_City", "Shipping_State", "Shipping_Country", "Shipping_Postal_Code", "Billing_Address_Line_1", "Billing_Address_Line_2", "Billing_City", "Billing_State", "Billing_Country", "Billing_Postal_Code", "Contact", "Telephone_Number", "Fax_Number", "Email_Address", "Url", "Notes"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string ServiceProvider_Name = "ServiceProvider_Name";
            public const string Shipping_Address_Line_1 = "Shipping_Address_Line_1";
            public const string Shipping_Address_Line_2 = "Shipping_Address_Line_2";
            public const string Shipping_City = "Shipping_City";
            public const string Shipping_State = "Shipping_State";
            public const string Shipping_Country = "Shipping_Country";
            public const string Shipping_Postal_Code = "Shipping_Postal_Code";
            public const string Billing_Address_Line_1 = "Billing_Address_Line_1";
            public const string Billing_Address_Line_2 = "Billing_Address_Line_2";
            public const string Billing_City = "Billing_City";
            public const string Billing_State = "Billing_State";
            public const string Billing_Country = "Billing_Country";
            public const string Billing_Postal_Code = "Billing_Postal_Code";
            public const string Contact = "Contact";
            public const string Telephone_Number = "Telephone_Number";
            public const string Fax_Number = "Fax_Number";
            public const string Email_Address = "Email_Address";
            public const string Url = "Url";
            public const string Notes = "Notes";
        }
    }
    /// <summary>
    /// Four names: GUID, LastUpdate, Description and JsonData. JsonData is only a column name;
    /// nothing in this class parses, checks or limits the text stored there.
    /// </summary>
    public static class SessionStorage
    {
        public const string TableName = "SessionStorage";
        public static readonly string[] Fields =
        {
            "GUID", "LastUpdate", "Description", "JsonData"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string LastUpdate = "LastUpdate";
            public const string Description = "Description";
            public const string JsonData = "JsonData";
        }
    }
    /// <summary>
    /// A button row tied to a set through SetGUID and described by Button_Number, Button_Type and
    /// Button_Channel. SetFeaturesByButton repeats these five names in the same order and appends
    /// SwitchFeatureGUID, so indices 0 to 4 agree between the two arrays.
    /// </summary>
    public static class SetButton
    {
        public const string TableName = "SetButton";
        public static readonly string[] Fields =
        {
            "GUID", "SetGUID", "Button_Number", "Button_Type", "Button_Channel"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SetGUID = "SetGUID";
            public const string Button_Number = "Button_Number";
            public const string Button_Type = "Button_Type";
            public const string Button_Channel = "Button_Channel";
        }
    }
    /// <summary>
    /// Two names and no GUID column of its own: a row here is linked to a set button only through
    /// SetButtonGUID, paired with the BFTN column.
    /// </summary>
    public static class SetButtonBFTN
    {
        public const string TableName = "SetButtonBFTN";
        public static readonly string[] Fields =
        {
            "SetButtonGUID", "BFTN"
        };
        public static class Field
        {
            public const string SetButtonGUID = "SetButtonGUID";
            public const string BFTN = "BFTN";
        }
    }
    /// <summary>
    /// Columns linking a set button to a switch feature and feature code, with Switch_Feature_Text.
    /// Its own key column is SetButtonFeaturesGUID rather than GUID.
    /// </summary>
    public static class SetButtonFeature
    {
        /// <summary>
        /// The string ends in s while the class name does not, so nameof(SetButtonFeature) gives
        /// "SetButtonFeature" and would not match this table name.
        /// </summary>
        public const string TableName = "SetButtonFeatures";
        public static readonly string[] Fields =
        {
            "SetButtonFeaturesGUID", "SetButtonGUID", "SwitchFeatureGUID", "Switch_Feature_Text", "SwitchFeatureCodeGUID"
        };
        public static class Field
        {
            public const string SetButtonFeaturesGUID = "SetButtonFeaturesGUID";
            public const string SetButtonGUID = "SetButtonGUID";
            public const string SwitchFeatureGUID = "SwitchFeatureGUID";
            public const string Switch_Feature_Text = "Switch_Feature_Text";
            public const string SwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
        }
    }
    /// <summary>
    /// Twelve names: all five of SetButtonFeature's columns plus GUID, Feature_Name,
    /// Manufacturer_Feature_Name, Switch_Type, Category, Add_Feature_Code and Delete_Feature_Code.
    /// </summary>
    public static class SetButtonFeaturesDetailed
    {
        public const string TableName = "SetButtonFeaturesDetailed";
        /// <summary>
        /// The five shared names sit in a different order than in SetButtonFeature. Here
        /// SwitchFeatureGUID is at index 2 and SetButtonGUID at 3, the reverse of
        /// SetButtonFeature's indices 1 and 2, and SwitchFeatureCodeGUID is last at 11. Positions
        /// cannot be copied from one array to the other.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "SetButtonFeaturesGUID", "SwitchFeatureGUID", "SetButtonGUID", "Feature_Name", "Manufacturer_Feature_Name", "Switch_Feature_Text", "Switch_Type", "Category", "Add_Feature_Code", "Delete_Feature_Code", "SwitchFeatureCodeGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SetButtonFeaturesGUID = "SetButtonFeaturesGUID";
            public const string SwitchFeatureGUID = "SwitchFeatureGUID";
            public const string SetButtonGUID = "SetButtonGUID";
            public const string Feature_Name = "Feature_Name";
            public const string Manufacturer_Feature_Name = "Manufacturer_Feature_Name";
            public const string Switch_Feature_Text = "Switch_Feature_Text";
            /// <summary>
            /// Spelled with an underscore, whereas SetDevice and SetsBySwitch spell their column
            /// SwitchType. The two constants are different strings and are not interchangeable.
            /// </summary>
            public const string Switch_Type = "Switch_Type";
            public const string Category = "Category";
            public const string Add_Feature_Code = "Add_Feature_Code";
            public const string Delete_Feature_Code = "Delete_Feature_Code";
            public const string SwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
        }
    }
    /// <summary>
    /// Three GUID columns, SetMainGUID, SetButtonGUID and SwitchFeatureCodeGUID, and no key column
    /// of its own. SetMainTempFeatureAdd has the same names without SetButtonGUID. TableName is the
    /// plural SetButtonTempFeatureAdds.
    /// </summary>
    public static class SetButtonTempFeatureAdd
    {
        public const string TableName = "SetButtonTempFeatureAdds";
        public static readonly string[] Fields =
        {
            "SetMainGUID", "SetButtonGUID", "SwitchFeatureCodeGUID"
        };
        public static class Field
        {
            public const string SetMainGUID = "SetMainGUID";
            public const string SetButtonGUID = "SetButtonGUID";
            public const string SwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
        }
    }
    /// <summary>
    /// Fifteen columns for a set type, including manufacturer, protocol, version, category,
    /// expansion module data and four separate group totals. Nothing here sums TotalStandardGroups,
    /// TotalSoftGroups, TotalFeatureGroups and TotalExpansionGroups.
    /// </summary>
    public static class SetDevice
    {
        public const string TableName = "SetDevice";
        /// <summary>
        /// The four totals are not adjacent. TotalStandardGroups and TotalSoftGroups sit at 6 and
        /// 7, while TotalFeatureGroups and TotalExpansionGroups sit at 12 and 13 after
        /// Base_Set_Type, so index-based code must not treat them as one run.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "Set_Type_Name", "SetManufacturer", "SwitchType", "SetProtocol", "SetVersion", "TotalStandardGroups", "TotalSoftGroups", "Set_Category", "ExpansionModuleGUID", "Expansion_Module_Count", "Base_Set_Type", "TotalFeatureGroups", "TotalExpansionGroups", "Name_In_Switch"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Set_Type_Name = "Set_Type_Name";
            public const string SetManufacturer = "SetManufacturer";
            public const string SwitchType = "SwitchType";
            public const string SetProtocol = "SetProtocol";
            public const string SetVersion = "SetVersion";
            public const string TotalStandardGroups = "TotalStandardGroups";
            public const string TotalSoftGroups = "TotalSoftGroups";
            public const string Set_Category = "Set_Category";
            public const string ExpansionModuleGUID = "ExpansionModuleGUID";
            public const string Expansion_Module_Count = "Expansion_Module_Count";
            public const string Base_Set_Type = "Base_Set_Type";
            public const string TotalFeatureGroups = "TotalFeatureGroups";
            public const string TotalExpansionGroups = "TotalExpansionGroups";
            /// <summary>
            /// SetMain and SetTemplate name their column Set_Name_In_Switch, a different string
            /// from this one.
            /// </summary>
            public const string Name_In_Switch = "Name_In_Switch";
        }
    }
    /// <summary>
    /// Ten names. Six of them, GUID, SiteGUID, SubscriberGUID, OrganizationGUID, TCOGuid and
    /// SwitchGUID, are spelled exactly as in SetMain, alongside Directory_Number, Port_Name,
    /// Set_Type_Name and Set_Template.
    /// </summary>
    public static class SetDeviceByOwner
    {
        public const string TableName = "SetDeviceByOwner";
        public static readonly string[] Fields =
        {
            "GUID", "Directory_Number", "Port_Name", "Set_Type_Name", "Set_Template", "SiteGUID", "SubscriberGUID", "OrganizationGUID", "TCOGuid", "SwitchGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Directory_Number = "Directory_Number";
            public const string Port_Name = "Port_Name";
            public const string Set_Type_Name = "Set_Type_Name";
            public const string Set_Template = "Set_Template";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            /// <summary>
            /// Mixed-case TCOGuid, matching SetMain. SetManagement and SetManagementList spell
            /// their columns SubscriberTCOGUID and TCOGuidResolved, so a case-sensitive string
            /// match between these names fails.
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string SwitchGUID = "SwitchGUID";
        }
    }
    /// <summary>
    /// SetButton's five names followed by SwitchFeatureGUID, making six entries. Unlike SetButton,
    /// this class carries a feature reference on the same row as the button number.
    /// </summary>
    public static class SetFeaturesByButton
    {
        public const string TableName = "SetFeaturesByButton";
        public static readonly string[] Fields =
        {
            "GUID", "SetGUID", "Button_Number", "Button_Type", "Button_Channel", "SwitchFeatureGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SetGUID = "SetGUID";
            public const string Button_Number = "Button_Number";
            public const string Button_Type = "Button_Type";
            public const string Button_Channel = "Button_Channel";
            public const string SwitchFeatureGUID = "SwitchFeatureGUID";
        }
    }
    /// <summary>
    /// Forty-two columns for one set: location, switch, organization, subscriber and template
    /// references, port data, network addresses, twenty Set_Misc slots, then switch name, primary
    /// button, two coverage paths and an emergency location GUID.
    /// </summary>
    public static class SetMain
    {
        public const string TableName = "SetMain";
        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 occupy indices 16 to 35, so Set_Misc_n sits at n + 15;
        /// for example Set_Misc_5 is at 20. In SetManagement the same names start at 39, so the
        /// offsets differ between the classes.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "SiteGUID", "Set_Device_Identifier", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "TCOGuid", "SetTemplateGUID", "SetTypeGUID", "PortGUID", "PortDescription", "FeatureKeyMapGUID", "PendingScripts", "Trouble_Restoration_Priority", "IP_Address", "MAC_Address", "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5", "Set_Misc_6", "Set_Misc_7", "Set_Misc_8", "Set_Misc_9", "Set_Misc_10", "Set_Misc_11", "Set_Misc_12", "Set_Misc_13", "Set_Misc_14", "Set_Misc_15", "Set_Misc_16", "Set_Misc_17", "Set_Misc_18", "Set_Misc_19", "Set_Misc_20", "Set_Name_In_Switch", "Hybrid_Digital", "Primary_Number_Button", "Coverage_Path_1", "Coverage_Path_2", "EmergencyResponseLocationGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Set_Device_Identifier = "Set_Device_Identifier";
            public const string SwitchGUID = "SwitchGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string TCOGuid = "TCOGuid";
            public const string SetTemplateGUID = "SetTemplateGUID";
            public const string SetTypeGUID = "SetTypeGUID";
            public const string PortGUID = "PortGUID";
            public const string PortDescription = "PortDescription";
            public const string FeatureKeyMapGUID = "FeatureKeyMapGUID";
            /// <summary>
            /// PendingScripts is a single column name. This class gives it no type or format, so
            /// how pending scripts are encoded depends on whatever reads and writes that column.
            /// </summary>
            public const string PendingScripts = "PendingScripts";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string IP_Address = "IP_Address";
            public const string MAC_Address = "MAC_Address";
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
            public const string Set_Misc_6 = "Set_Misc_6";
            public const string Set_Misc_7 = "Set_Misc_7";
            public const string Set_Misc_8 = "Set_Misc_8";
            public const string Set_Misc_9 = "Set_Misc_9";
            public const string Set_Misc_10 = "Set_Misc_10";
            public const string Set_Misc_11 = "Set_Misc_11";
            public const string Set_Misc_12 = "Set_Misc_12";
            public const string Set_Misc_13 = "Set_Misc_13";
            public const string Set_Misc_14 = "Set_Misc_14";
            public const string Set_Misc_15 = "Set_Misc_15";
            public const string Set_Misc_16 = "Set_Misc_16";
            public const string Set_Misc_17 = "Set_Misc_17";
            public const string Set_Misc_18 = "Set_Misc_18";
            public const string Set_Misc_19 = "Set_Misc_19";
            public const string Set_Misc_20 = "Set_Misc_20";
            public const string Set_Name_In_Switch = "Set_Name_In_Switch";
            public const string Hybrid_Digital = "Hybrid_Digital";
            /// <summary>
            /// One combined column here. SetManagement and SetManagementList instead carry
            /// Primary_Number and Button_Number as two separate columns.
            /// </summary>
            public const string Primary_Number_Button = "Primary_Number_Button";
            public const string Coverage_Path_1 = "Coverage_Path_1";
            public const string Coverage_Path_2 = "Coverage_Path_2";
            /// <summary>
            /// A single GUID reference. SetManagement and SetManagementList instead carry four
            /// Emergency_Location_ text columns: Extension, Building, Floor and Room.
            /// </summary>
            public const string EmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
        }
    }
    /// <summary>
    /// Thirteen names for a script request: SetGUID, RequestGUID, SwitchGUID, order and user
    /// details, script name, dates, Status, Return_Value and three separate message columns.
    /// SetMainScriptHistoryAssoc calls the set column SetMainGUID, so code pairing the two classes
    /// must map SetGUID to SetMainGUID by hand.
    /// </summary>
    public static class SetMainScriptHistory
    {
        public const string TableName = "SetMainScriptHistory";
        /// <summary>
        /// Notification_Message, Warning_Message and Error_Message are separate columns at indices
        /// 10 to 12, and Return_Value at 9 is separate from Status at 7. One row can therefore
        /// carry all three kinds of message at once.
        /// </summary>
        public static readonly string[] Fields =
        {
            "SetGUID", "RequestGUID", "SwitchGUID", "Order_Number", "User_Name", "Script_Name", "Request_Date", "Status", "Start_Date", "Return_Value", "Notification_Message", "Warning_Message", "Error_Message"
        };
        public static class Field
        {
            public const string SetGUID = "SetGUID";
            public const string RequestGUID = "RequestGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Order_Number = "Order_Number";
            public const string User_Name = "User_Name";
            public const string Script_Name = "Script_Name";
            public const string Request_Date = "Request_Date";
            public const string Status = "Status";
            public const string Start_Date = "Start_Date";
            public const string Return_Value = "Return_Value";
            public const string Notification_Message = "Notification_Message";
            public const string Warning_Message = "Warning_Message";
            public const string Error_Message = "Error_Message";
        }
    }
    /// <summary>
    /// Two GUID names and nothing else. The class links a SetMain row to a script request through
    /// RequestGUID, the same string SetMainScriptHistory uses.
    /// </summary>
    public static class SetMainScriptHistoryAssoc
    {
        public const string TableName = "SetMainScriptHistoryAssoc";
        public static readonly string[] Fields =
        {
            "SetMainGUID", "RequestGUID"
        };
        public static class Field
        {
            public const string SetMainGUID = "SetMainGUID";
            public const string RequestGUID = "RequestGUID";
        }
    }
    /// <summary>
    /// Two names linking a SetMain row to a SwitchFeatureCode. TableName is the plural
    /// SetMainTempFeatureAdds, not the class name.
    /// </summary>
    public static class SetMainTempFeatureAdd
    {
        public const string TableName = "SetMainTempFeatureAdds";
        public static readonly string[] Fields =
        {
            "SetMainGUID", "SwitchFeatureCodeGUID"
        };
        public static class Field
        {
            public const string SetMainGUID = "SetMainGUID";
            public const string SwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
        }
    }
    /// <summary>
    /// A link between SetMainGUID and DirectoryLineGUID that also carries Set_Category. SetDevice
    /// uses the same Set_Category string.
    /// </summary>
    public static class SetMainToDirectoryLine
    {
        public const string TableName = "SetMainToDirectoryLine";
        public static readonly string[] Fields =
        {
            "SetMainGUID", "DirectoryLineGUID", "Set_Category"
        };
        public static class Field
        {
            public const string SetMainGUID = "SetMainGUID";
            public const string DirectoryLineGUID = "DirectoryLineGUID";
            public const string Set_Category = "Set_Category";
        }
    }
    /// <summary>
    /// Seventy-nine columns combining site, building and room location, organization, subscriber,
    /// numbers, class-of-service and restriction GUIDs, port and switch data, install and
    /// publishing fields, twenty Set_Misc and ten Directory_Misc slots, emergency location text and
    /// three Is flags.
    /// </summary>
    public static class SetManagement
    {
        public const string TableName = "SetManagement";
        /// <summary>
        /// Worked indices: Primary_Number is 18, Set_Misc_1 is 39, Directory_Misc_1 is 62 and
        /// IsSpeedDialGroup is 78, the last of 79 entries. SetManagementList orders many of these
        /// names differently.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "SiteGUID", "Site", "Building", "Directory_Building_Name", "BuildingGUID", "Floor", "Room", "Jack", "Connectivity_Misc_1", "Connectivity_Misc_2", "Connectivity_Misc_3", "Alternate_Location", "Organization", "Organization_Path", "OrganizationGUID", "Subscriber", "Job_Description", "Primary_Number", "Number", "LineClassCodeGUID", "SwitchClassOfServiceGUID", "COSNameGUID", "SwitchClassOfRestrictionGUID", "CORNameGUID", "Office_Symbol", "Port_Number", "Button_Number", "Set_Device", "SwitchGUID", "Switch", "Manufacturer", "Device_Type", "SwitchType", "Install_Date", "Publishing", "SubscriberGUID", "SubscriberTCOGUID", "Trouble_Restoration_Priority", "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5", "Set_Misc_6", "Set_Misc_7", "Set_Misc_8", "Set_Misc_9", "Set_Misc_10", "Set_Misc_11", "Set_Misc_12", "Set_Misc_13", "Set_Misc_14", "Set_Misc_15", "Set_Misc_16", "Set_Misc_17", "Set_Misc_18", "Set_Misc_19", "Set_Misc_20", "TCOGuidResolved", "ResourceManagerGUID", "Personnel", "Directory_Misc_1", "Directory_Misc_2", "Directory_Misc_3", "Directory_Misc_4", "Directory_Misc_5", "Directory_Misc_6", "Directory_Misc_7", "Directory_Misc_8", "Directory_Misc_9", "Directory_Misc_10", "Emergency_Location_Extension", "Emergency_Location_Building", "Emergency_Location_Floor", "Emergency_Location_Room", "IsMultiLineHuntMember", "IsMultiLineHuntPrimary", "IsSpeedDialGroup"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Building = "Building";
            public const string Directory_Building_Name = "Directory_Building_Name";
            public const string BuildingGUID = "BuildingGUID";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
            public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
            public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
            /// <summary>
            /// Upper-case L here, while SetManagementList's column string is Alternate_location. A
            /// case-sensitive comparison treats the two as different names.
            /// </summary>
            public const string Alternate_Location = "Alternate_Location";
            public const string Organization = "Organization";
            public const string Organization_Path = "Organization_Path";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Subscriber = "Subscriber";
            public const string Job_Description = "Job_Description";
            public const string Primary_Number = "Primary_Number";
            public const string Number = "Number";
            public const string LineClassCodeGUID = "LineClassCodeGUID";
            public const string SwitchClassOfServiceGUID = "SwitchClassOfServiceGUID";
            public const string COSNameGUID = "COSNameGUID";
            public const string SwitchClassOfRestrictionGUID = "SwitchClassOfRestrictionGUID";
            public const string CORNameGUID = "CORNameGUID";
            public const string Office_Symbol = "Office_Symbol";
            public const string Port_Number = "Port_Number";
            public const string Button_Number = "Button_Number";
            public const string Set_Device = "Set_Device";
            public const string SwitchGUID = "SwitchGUID";
            public const string Switch = "Switch";
            public const string Manufacturer = "Manufacturer";
            public const string Device_Type = "Device_Type";
            public const string SwitchType = "SwitchType";
            public const string Install_Date = "Install_Date";
            public const string Publishing = "Publishing";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string SubscriberTCOGUID = "SubscriberTCOGUID";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
            public const string Set_Misc_6 = "Set_Misc_6";
            public const string Set_Misc_7 = "Set_Misc_7";
            public const string Set_Misc_8 = "Set_Misc_8";
            public const string Set_Misc_9 = "Set_Misc_9";
            public const string Set_Misc_10 = "Set_Misc_10";
            public const string Set_Misc_11 = "Set_Misc_11";
            public const string Set_Misc_12 = "Set_Misc_12";
            public const string Set_Misc_13 = "Set_Misc_13";
            public const string Set_Misc_14 = "Set_Misc_14";
            public const string Set_Misc_15 = "Set_Misc_15";
            public const string Set_Misc_16 = "Set_Misc_16";
            public const string Set_Misc_17 = "Set_Misc_17";
            public const string Set_Misc_18 = "Set_Misc_18";
            public const string Set_Misc_19 = "Set_Misc_19";
            public const string Set_Misc_20 = "Set_Misc_20";
            /// <summary>
            /// Stands apart from SubscriberTCOGUID at index 37, with Set_Misc_1 to Set_Misc_20
            /// between them. Both columns are present, so choosing one is up to the reader of the
            /// row.
            /// </summary>
            public const string TCOGuidResolved = "TCOGuidResolved";
            public const string ResourceManagerGUID = "ResourceManagerGUID";
            public const string Personnel = "Personnel";
            public const string Directory_Misc_1 = "Directory_Misc_1";
            public const string Directory_Misc_2 = "Directory_Misc_2";
            public const string Directory_Misc_3 = "Directory_Misc_3";
            public const string Directory_Misc_4 = "Directory_Misc_4";
            public const string Directory_Misc_5 = "Directory_Misc_5";
            public const string Directory_Misc_6 = "Directory_Misc_6";
            public const string Directory_Misc_7 = "Directory_Misc_7";
            public const string Directory_Misc_8 = "Directory_Misc_8";
            public const string Directory_Misc_9 = "Directory_Misc_9";
            public const string Directory_Misc_10 = "Directory_Misc_10";
            public const string Emergency_Location_Extension = "Emergency_Location_Extension";
            public const string Emergency_Location_Building = "Emergency_Location_Building";
            public const string Emergency_Location_Floor = "Emergency_Location_Floor";
            public const string Emergency_Location_Room = "Emergency_Location_Room";
            /// <summary>
            /// The three Is flags end this array at 76 to 78. In SetManagementList they follow
            /// Publishing in the middle of the list instead.
            /// </summary>
            public const string IsMultiLineHuntMember = "IsMultiLineHuntMember";
            public const string IsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
            public const string IsSpeedDialGroup = "IsSpeedDialGroup";
        }
    }
    /// <summary>
    /// Eighty-nine names: every SetManagement column, one with a different case, plus
    /// Class_Of_Service, Class_Of_Service_Name, Class_Of_Restriction, Class_Of_Restriction_Name,
    /// Telephone_Control_Officer_Group, and the account columns Account_Number, AccountGUID,
    /// ChargeType, Billing_Start_Date and Account_Type. That makes 79 + 10.
    /// </summary>
    public static class SetManagementList
    {
        public const string TableName = "SetManagementList";
        /// <summary>
        /// Primary_Number and Number sit at 5 and 6 here, against 18 and 19 in SetManagement, and
        /// most other shared names move too. Map columns between the two classes by name, not by
        /// index.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "SiteGUID", "Site", "Building", "Directory_Building_Name", "Primary_Number", "Number", "BuildingGUID", "Floor", "Room", "Jack", "Connectivity_Misc_1", "Connectivity_Misc_2", "Connectivity_Misc_3", "Alternate_location", "Organization", "Organization_Path", "OrganizationGUID", "Subscriber", "Job_Description", "LineClassCodeGUID", "Class_Of_Service", "Class_Of_Service_Name", "Class_Of_Restriction", "Class_Of_Restriction_Name", "SwitchClassOfServiceGUID", "SwitchClassOfRestrictionGUID", "COSNameGUID", "CORNameGUID", "Trouble_Restoration_Priority", "Office_Symbol", "Port_Number", "Button_Number", "Set_Device", "SwitchGUID", "Switch", "Manufacturer", "Device_Type", "SwitchType", "Install_Date", "Publishing", "IsMultiLineHuntMember", "IsMultiLineHuntPrimary", "IsSpeedDialGroup", "SubscriberGUID", "SubscriberTCOGUID", "TCOGuidResolved", "Telephone_Control_Officer_Group", "Account_Number", "AccountGUID", "ChargeType", "Billing_Start_Date", "Account_Type", "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5", "Set_Misc_6", "Set_Misc_7", "Set_Misc_8", "Set_Misc_9", "Set_Misc_10", "Set_Misc_11", "Set_Misc_12", "Set_Misc_13", "Set_Misc_14", "Set_Misc_15", "Set_Misc_16", "Set_Misc_17", "Set_Misc_18", "Set_Misc_19", "Set_Misc_20", "ResourceManagerGUID", "Personnel", "Directory_Misc_1", "Directory_Misc_2", "Directory_Misc_3", "Directory_Misc_4", "Directory_Misc_5", "Directory_Misc_6", "Directory_Misc_7", "Directory_Misc_8", "Directory_Misc_9", "Directory_Misc_10", "Emergency_Location_Extension", "Emergency_Location_Building", "Emergency_Location_Floor", "Emergency_Location_Room"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Building = "Building";
            public const string Directory_Building_Name = "Directory_Building_Name";
            public const string Primary_Number = "Primary_Number";
            public const string Number = "Number";
            public const string BuildingGUID = "BuildingGUID";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
            public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
            public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
            /// <summary>
            /// Lower-case l here, unlike SetManagement's Alternate_Location. The identifier mirrors
            /// the string, so use this class's constant when referring to this class's table.
            /// </summary>
            public const string Alternate_location = "Alternate_location";
            public const string Organization = "Organization";
            public const string Organization_Path = "Organization_Path";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Subscriber = "Subscriber";
            public const string Job_Description = "Job_Description";
            public const string LineClassCodeGUID = "LineClassCodeGUID";
            public const string Class_Of_Service = "Class_Of_Service";
            public const string Class_Of_Service_Name = "Class_Of_Service_Name";
            public const string Class_Of_Restriction = "Class_Of_Restriction";
            public const string Class_Of_Restriction_Name = "Class_Of_Restriction_Name";
            public const string SwitchClassOfServiceGUID = "SwitchClassOfServiceGUID";
            public const string SwitchClassOfRestrictionGUID = "SwitchClassOfRestrictionGUID";
            public const string COSNameGUID = "COSNameGUID";
            public const string CORNameGUID = "CORNameGUID";
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Office_Symbol = "Office_Symbol";
            public const string Port_Number = "Port_Number";
            public const string Button_Number = "Button_Number";
            public const string Set_Device = "Set_Device";
            public const string SwitchGUID = "SwitchGUID";
            public const string Switch = "Switch";
            public const string Manufacturer = "Manufacturer";
            public const string Device_Type = "Device_Type";
            public const string SwitchType = "SwitchType";
            public const string Install_Date = "Install_Date";
            public const string Publishing = "Publishing";
            public const string IsMultiLineHuntMember = "IsMultiLineHuntMember";
            public const string IsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
            public const string IsSpeedDialGroup = "IsSpeedDialGroup";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string SubscriberTCOGUID = "SubscriberTCOGUID";
            public const string TCOGuidResolved = "TCOGuidResolved";
            /// <summary>
            /// A text column alongside the GUID-based SubscriberTCOGUID and TCOGuidResolved.
            /// SetManagement has no column with this name.
            /// </summary>
            public const string Telephone_Control_Officer_Group = "Telephone_Control_Officer_Group";
            public const string Account_Number = "Account_Number";
            /// <summary>
            /// Account_Number, AccountGUID, ChargeType, Billing_Start_Date and Account_Type sit at
            /// indices 48 to 52, just before the Set_Misc run.
            /// </summary>
            public const string AccountGUID = "AccountGUID";
            public const string ChargeType = "ChargeType";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Account_Type = "Account_Type";
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
            public const string Set_Misc_6 = "Set_Misc_6";
            public const string Set_Misc_7 = "Set_Misc_7";
            public const string Set_Misc_8 = "Set_Misc_8";
            public const string Set_Misc_9 = "Set_Misc_9";
            public const string Set_Misc_10 = "Set_Misc_10";
            public const string Set_Misc_11 = "Set_Misc_11";
            public const string Set_Misc_12 = "Set_Misc_12";
            public const string Set_Misc_13 = "Set_Misc_13";
            public const string Set_Misc_14 = "Set_Misc_14";
            public const string Set_Misc_15 = "Set_Misc_15";
            public const string Set_Misc_16 = "Set_Misc_16";
            public const string Set_Misc_17 = "Set_Misc_17";
            public const string Set_Misc_18 = "Set_Misc_18";
            public const string Set_Misc_19 = "Set_Misc_19";
            public const string Set_Misc_20 = "Set_Misc_20";
            public const string ResourceManagerGUID = "ResourceManagerGUID";
            public const string Personnel = "Personnel";
            public const string Directory_Misc_1 = "Directory_Misc_1";
            public const string Directory_Misc_2 = "Directory_Misc_2";
            public const string Directory_Misc_3 = "Directory_Misc_3";
            public const string Directory_Misc_4 = "Directory_Misc_4";
            public const string Directory_Misc_5 = "Directory_Misc_5";
            public const string Directory_Misc_6 = "Directory_Misc_6";
            public const string Directory_Misc_7 = "Directory_Misc_7";
            public const string Directory_Misc_8 = "Directory_Misc_8";
            public const string Directory_Misc_9 = "Directory_Misc_9";
            public const string Directory_Misc_10 = "Directory_Misc_10";
            public const string Emergency_Location_Extension = "Emergency_Location_Extension";
            public const string Emergency_Location_Building = "Emergency_Location_Building";
            public const string Emergency_Location_Floor = "Emergency_Location_Floor";
            public const string Emergency_Location_Room = "Emergency_Location_Room";
        }
    }
    /// <summary>
    /// Two names, GUID and Set_Type_Name. SetsBySwitch repeats them in the same order and adds
    /// SwitchType at index 2.
    /// </summary>
    public static class SetNamesBySwitch
    {
        public const string TableName = "SetNamesBySwitch";
        public static readonly string[] Fields =
        {
            "GUID", "Set_Type_Name"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Set_Type_Name = "Set_Type_Name";
        }
    }
    /// <summary>
    /// Note rows tied to a set through SetMainGUID, each with a date, text and author. TableName is
    /// the plural SetNotes.
    /// </summary>
    public static class SetNote
    {
        public const string TableName = "SetNotes";
        public static readonly string[] Fields =
        {
            "GUID", "SetMainGUID", "Date_Of_Note", "Note_Text", "Author"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SetMainGUID = "SetMainGUID";
            public const string Date_Of_Note = "Date_Of_Note";
            public const string Note_Text = "Note_Text";
            public const string Author = "Author";
        }
    }
    /// <summary>
    /// Three names: SetNamesBySwitch's two plus SwitchType, spelled without the underscore used in
    /// SetButtonFeaturesDetailed.
    /// </summary>
    public static class SetsBySwitch
    {
        public const string TableName = "SetsBySwitch";
        public static readonly string[] Fields =
        {
            "GUID", "Set_Type_Name", "SwitchType"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Set_Type_Name = "Set_Type_Name";
            public const string SwitchType = "SwitchType";
        }
    }
    /// <summary>
    /// Eight names. SetTypeGUID, Set_Name_In_Switch and SwitchGUID are the same strings SetMain
    /// uses, and FkmGUID, FeaturePackageGUID and Addon_Name_In_Switch appear in no other class
    /// here.
    /// </summary>
    public static class SetTemplate
    {
        public const string TableName = "SetTemplate";
        /// <summary>
        /// Template_Name sits at index 1 and Addon_Name_In_Switch last at 7. Keep Field in this
        /// same order when adding a column.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID", "Template_Name", "SetTypeGUID", "Set_Name_In_Switch", "SwitchGUID", "FkmGUID", "FeaturePackageGUID", "Addon_Name_In_Switch"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Template_Name = "Template_Name";
            public const string SetTypeGUID = "SetTypeGUID";
            public const string Set_Name_In_Switch = "Set_Name_In_Switch";
            public const string SwitchGUID = "SwitchGUID";
            public const string FkmGUID = "FkmGUID";
            public const string FeaturePackageGUID = "FeaturePackageGUID";
            public const string Addon_Name_In_Switch = "Addon_Name_In_Switch";
        }
    }
}
