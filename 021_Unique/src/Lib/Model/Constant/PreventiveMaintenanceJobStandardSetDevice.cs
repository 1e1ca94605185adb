/*
 * Holds the PreventiveMaintenanceJobStandardSetDevice table name and its 16 column names, as the
 * ordered Fields array and as matching consts in Field. PreventiveMaintenanceJobGUID,
 * Set_Type_Name and Switch_Name come before GUID. GUID is therefore fourth here, not first as in
 * most of the sibling classes.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobStandardSetDevice {
        public const string TableName = "PreventiveMaintenanceJobStandardSetDevice";

        public static readonly string[] Fields = {
            "PreventiveMaintenanceJobGUID", "Set_Type_Name", "Switch_Name", "GUID", "SwitchGUID", "StandardSetTemplateGUID", "SetTypeGUID", "Set_Device_Identifier", "SiteGUID", "OrganizationGUID", "Standard_Set_Miscellaneous_1", "Standard_Set_Miscellaneous_2", "Standard_Set_Miscellaneous_3", "Standard_Set_Miscellaneous_4", "Standard_Set_Miscellaneous_5", "VersionStamp"
        };

        public static class Field {
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Set_Type_Name = "Set_Type_Name";
            public const string Switch_Name = "Switch_Name";
            public const string GUID = "GUID";
            /// <summary>
            /// Switch_Name and Set_Type_Name pair with SwitchGUID and SetTypeGUID. SiteGUID and
            /// OrganizationGUID appear without matching name columns.
            /// </summary>
            public const string SwitchGUID = "SwitchGUID";
            public const string StandardSetTemplateGUID = "StandardSetTemplateGUID";
            public const string SetTypeGUID = "SetTypeGUID";
            public const string Set_Device_Identifier = "Set_Device_Identifier";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            /// <summary>
            /// These five misc columns spell out Miscellaneous, unlike the Misc suffix used in the
            /// other classes.
            /// </summary>
            public const string Standard_Set_Miscellaneous_1 = "Standard_Set_Miscellaneous_1";
            public const string Standard_Set_Miscellaneous_2 = "Standard_Set_Miscellaneous_2";
            public const string Standard_Set_Miscellaneous_3 = "Standard_Set_Miscellaneous_3";
            public const string Standard_Set_Miscellaneous_4 = "Standard_Set_Miscellaneous_4";
            public const string Standard_Set_Miscellaneous_5 = "Standard_Set_Miscellaneous_5";
            /// <summary>
            /// VersionStamp is the last column and the only column of that name across these
            /// classes.
            /// </summary>
            public const string VersionStamp = "VersionStamp";
        }
    }
}
