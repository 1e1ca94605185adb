namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemDataChangeDetail database table.</summary>
    public static class SystemDataChangeDetail
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemDataChangeDetail";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SystemDataChangeGUID",
            "Field_Name",
            "Caption",
            "Value",
            "Raw_Value",
            "Original_Value_Before_Update",
            "Original_Raw_Value_Before_Update",
            "OldGUID",
            "NewGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SystemDataChangeGUID = "SystemDataChangeGUID";
            /// <summary>Smart key.</summary>
            public const string Field_Name = "Field_Name";
            /// <summary>Smart key.</summary>
            public const string Caption = "Caption";
            /// <summary>Smart key.</summary>
            public const string Value = "Value";
            /// <summary>Smart key.</summary>
            public const string Raw_Value = "Raw_Value";
            /// <summary>Smart key.</summary>
            public const string Original_Value_Before_Update = "Original_Value_Before_Update";
            /// <summary>Smart key.</summary>
            public const string Original_Raw_Value_Before_Update = "Original_Raw_Value_Before_Update";
            /// <summary>Smart key.</summary>
            public const string OldGUID = "OldGUID";
            /// <summary>Smart key.</summary>
            public const string NewGUID = "NewGUID";
        }
    }
}
