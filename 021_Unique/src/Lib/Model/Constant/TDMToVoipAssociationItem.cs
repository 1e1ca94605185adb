namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TDMToVoipAssociationItems database table.</summary>
    public static class TDMToVoipAssociationItem
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TDMToVoipAssociationItems";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "TDMToVoipAssociationMainGuid",
            "To_Switch_Field_Group",
            "To_Switch_Field",
            "From_Switch_Field",
            "Translation_Main_Guid",
            "Default_Value",
            "Overwrite_Existing"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string TDMToVoipAssociationMainGuid = "TDMToVoipAssociationMainGuid";
            /// <summary>Smart key.</summary>
            public const string To_Switch_Field_Group = "To_Switch_Field_Group";
            /// <summary>Smart key.</summary>
            public const string To_Switch_Field = "To_Switch_Field";
            /// <summary>Smart key.</summary>
            public const string From_Switch_Field = "From_Switch_Field";
            /// <summary>Smart key.</summary>
            public const string Translation_Main_Guid = "Translation_Main_Guid";
            /// <summary>Smart key.</summary>
            public const string Default_Value = "Default_Value";
            /// <summary>Smart key.</summary>
            public const string Overwrite_Existing = "Overwrite_Existing";
        }
    }
}
