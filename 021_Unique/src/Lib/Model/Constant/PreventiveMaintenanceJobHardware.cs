/*
 * Holds the PreventiveMaintenanceJobHardware table name and its 28 column names, once as the
 * ordered Fields array and again as one const per column in Field, in matching order. Unlike most
 * of the sibling classes, the list does not open with GUID: PreventiveMaintenanceJobGUID comes
 * first and GUID is seventh. Code that reads columns by position must follow this order rather
 * than assume GUID leads.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobHardware {
        /// <summary>
        /// The table name matches the class name exactly, which is not true of every class here.
        /// </summary>
        public const string TableName = "PreventiveMaintenanceJobHardware";

        public static readonly string[] Fields = {
            "PreventiveMaintenanceJobGUID", "Hardware_Type", "Vendor_Name", "Organization_Name", "Organization_Path", "Site", "GUID", "Hardware_Identifier", "Hardware_Purchase_Date", "HardwareTypeGUID", "VendorGUID", "OrganizationGUID", "SiteGUID", "Hardware_Manufacturer", "Hardware_Model_Number", "Hardware_Model_Description", "Hardware_User_Name", "Hardware_User_Phone", "Hardware_User_Email", "Hardware_Memo", "Hardware_Date_1", "Hardware_Date_2", "Hardware_Date_3", "Hardware_Misc_1", "Hardware_Misc_2", "Hardware_Misc_3", "Hardware_Misc_4", "Hardware_Misc_5"
        };

        public static class Field {
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Hardware_Type = "Hardware_Type";
            public const string Vendor_Name = "Vendor_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Organization_Path = "Organization_Path";
            public const string Site = "Site";
            public const string GUID = "GUID";
            public const string Hardware_Identifier = "Hardware_Identifier";
            public const string Hardware_Purchase_Date = "Hardware_Purchase_Date";
            /// <summary>
            /// Four descriptive columns have a GUID twin further on: Hardware_Type with
            /// HardwareTypeGUID, Vendor_Name with VendorGUID, Organization_Name with
            /// OrganizationGUID, and Site with SiteGUID. Organization_Path has no twin.
            /// </summary>
            public const string HardwareTypeGUID = "HardwareTypeGUID";
            public const string VendorGUID = "VendorGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SiteGUID = "SiteGUID";
            public const string Hardware_Manufacturer = "Hardware_Manufacturer";
            public const string Hardware_Model_Number = "Hardware_Model_Number";
            public const string Hardware_Model_Description = "Hardware_Model_Description";
            public const string Hardware_User_Name = "Hardware_User_Name";
            public const string Hardware_User_Phone = "Hardware_User_Phone";
            public const string Hardware_User_Email = "Hardware_User_Email";
            public const string Hardware_Memo = "Hardware_Memo";
            /// <summary>
            /// Three numbered date columns and then five numbered misc columns close the list, in
            /// that order.
            /// </summary>
            public const string Hardware_Date_1 = "Hardware_Date_1";
            public const string Hardware_Date_2 = "Hardware_Date_2";
            public const string Hardware_Date_3 = "Hardware_Date_3";
            public const string Hardware_Misc_1 = "Hardware_Misc_1";
            public const string Hardware_Misc_2 = "Hardware_Misc_2";
            public const string Hardware_Misc_3 = "Hardware_Misc_3";
            public const string Hardware_Misc_4 = "Hardware_Misc_4";
            public const string Hardware_Misc_5 = "Hardware_Misc_5";
        }
    }
}
