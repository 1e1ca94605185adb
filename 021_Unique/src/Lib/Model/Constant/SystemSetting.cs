namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemSettings database table.</summary>
    public static class SystemSetting
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemSettings";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "Setting_Name",
            "Setting_Value",
            "Category",
            "System_Setting_Description",
            "Data_Type",
            "Min_Number_Value",
            "Max_Number_Value"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Setting_Name = "Setting_Name";
            /// <summary>Smart key.</summary>
            public const string Setting_Value = "Setting_Value";
            /// <summary>Smart key.</summary>
            public const string Category = "Category";
            /// <summary>Smart key.</summary>
            public const string System_Setting_Description = "System_Setting_Description";
            /// <summary>Smart key.</summary>
            public const string Data_Type = "Data_Type";
            /// <summary>Smart key.</summary>
            public const string Min_Number_Value = "Min_Number_Value";
            /// <summary>Smart key.</summary>
            public const string Max_Number_Value = "Max_Number_Value";
        }
    }
}
