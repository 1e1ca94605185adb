namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SwitchSyncSetDeviceList database table.</summary>
    public static class SwitchSyncSetDeviceList
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SwitchSyncSetDeviceList";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "DirectoryLineGUID",
            "NumberPlanListingGUID",
            "SiteGUID",
            "SwitchGUID",
            "Port_Name",
            "Directory_Number",
            "PrimaryDirectoryLineListingGUID",
            "SetGUID",
            "SetTypeGUID",
            "SetTemplateGUID",
            "Set_Name_In_Switch",
            "Card_Type",
            "Button_Number",
            "Feature_Name",
            "Manufacturer_Feature_Name",
            "Switch_Feature_Text",
            "Category",
            "Line_Class_Code",
            "FKMName",
            "CallPickUp_GroupName",
            "Intercom_GroupName",
            "Intercom_Address",
            "CXGRP",
            "RAX"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string DirectoryLineGUID = "DirectoryLineGUID";
            /// <summary>Smart key.</summary>
            public const string NumberPlanListingGUID = "NumberPlanListingGUID";
            /// <summary>Smart key.</summary>
            public const string SiteGUID = "SiteGUID";
            /// <summary>Smart key.</summary>
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>Smart key.</summary>
            public const string Port_Name = "Port_Name";
            /// <summary>Smart key.</summary>
            public const string Directory_Number = "Directory_Number";
            /// <summary>Smart key.</summary>
            public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
            /// <summary>Smart key.</summary>
            public const string SetGUID = "SetGUID";
            /// <summary>Smart key.</summary>
            public const string SetTypeGUID = "SetTypeGUID";
            /// <summary>Smart key.</summary>
            public const string SetTemplateGUID = "SetTemplateGUID";
            /// <summary>Smart key.</summary>
            public const string Set_Name_In_Switch = "Set_Name_In_Switch";
            /// <summary>Smart key.</summary>
            public const string Card_Type = "Card_Type";
            /// <summary>Smart key.</summary>
            public const string Button_Number = "Button_Number";
            /// <summary>Smart key.</summary>
            public const string Feature_Name = "Feature_Name";
            /// <summary>Smart key.</summary>
            public const string Manufacturer_Feature_Name = "Manufacturer_Feature_Name";
            /// <summary>Smart key.</summary>
            public const string Switch_Feature_Text = "Switch_Feature_Text";
            /// <summary>Smart key.</summary>
            public const string Category = "Category";
            /// <summary>Smart key.</summary>
            public const string Line_Class_Code = "Line_Class_Code";
            /// <summary>Smart key.</summary>
            public const string FKMName = "FKMName";
            /// <summary>Smart key.</summary>
            public const string CallPickUp_GroupName = "CallPickUp_GroupName";
            /// <summary>Smart key.</summary>
            public const string Intercom_GroupName = "Intercom_GroupName";
            /// <summary>Smart key.</summary>
            public const string Intercom_Address = "Intercom_Address";
            /// <summary>Smart key.</summary>
            public const string CXGRP = "CXGRP";
            /// <summary>Smart key.</summary>
            public const string RAX = "RAX";
        }
    }
}
