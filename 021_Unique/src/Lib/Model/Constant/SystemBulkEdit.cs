namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemBulkEdit database table.</summary>
    public static class SystemBulkEdit
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemBulkEdit";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "FieldName",
            "NewKey",
            "NewValue",
            "MenuKey",
            "TotalRecords",
            "UserGUID",
            "RootGUID",
            "Status",
            "MenuData",
            "AdditionalInfo"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string FieldName = "FieldName";
            /// <summary>Smart key.</summary>
            public const string NewKey = "NewKey";
            /// <summary>Smart key.</summary>
            public const string NewValue = "NewValue";
            /// <summary>Smart key.</summary>
            public const string MenuKey = "MenuKey";
            /// <summary>Smart key.</summary>
            public const string TotalRecords = "TotalRecords";
            /// <summary>Smart key.</summary>
            public const string UserGUID = "UserGUID";
            /// <summary>Smart key.</summary>
            public const string RootGUID = "RootGUID";
            /// <summary>Smart key.</summary>
            public const string Status = "Status";
            /// <summary>Smart key.</summary>
            public const string MenuData = "MenuData";
            /// <summary>Smart key.</summary>
            public const string AdditionalInfo = "AdditionalInfo";
        }
    }
}
