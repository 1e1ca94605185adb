/*
 * Holds the names for the EquipmentServiceItemAssignedView record set: TableName, 14 Field
 * constants, and a Fields array in declaration order. Several of its names are spelled differently
 * from same-purpose-looking names elsewhere, and each string is matched exactly as written.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemAssignedView {
        public const string TableName = "EquipmentServiceItemAssignedView";

        /// <summary>
        /// One entry per Field constant, same order. The elements remain writable despite readonly.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.Directory_Number,
            Field.Equipment_Or_Service_Type,
            Field.Equipment_Or_Service_Name,
            Field.Vendor_Equipment_Name,
            Field.Install_Date,
            Field.Delete_Date,
            Field.Quantity,
            Field.Serial_Number,
            Field.Amount_Billed,
            Field.VendorMediaImportProjectGUID,
            Field.VendorMediaImportProjectFileGUID,
            Field.VendorMediaImportProjectGroupGUID,
            Field.One_Time_Cost
        };

        public static class Field {

            public const string GUID = "GUID";
            public const string Directory_Number = "Directory_Number";
            /// <summary>
            /// Equipment_Or_Service_Type and Equipment_Or_Service_Name use a capital O. The billed
            /// classes spell their names with a lowercase or, so the strings differ.
            /// </summary>
            public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
            public const string Equipment_Or_Service_Name = "Equipment_Or_Service_Name";
            public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
            public const string Install_Date = "Install_Date";
            public const string Delete_Date = "Delete_Date";
            public const string Quantity = "Quantity";
            public const string Serial_Number = "Serial_Number";
            public const string Amount_Billed = "Amount_Billed";
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            /// <summary>
            /// The File and Group names spell Project out in full, unlike the Prj forms in
            /// EquipmentServiceItemAssignedList. VendorMediaImportProjectGUID itself is the same in
            /// both.
            /// </summary>
            public const string VendorMediaImportProjectFileGUID = "VendorMediaImportProjectFileGUID";
            public const string VendorMediaImportProjectGroupGUID = "VendorMediaImportProjectGroupGUID";
            public const string One_Time_Cost = "One_Time_Cost";
        }
    }
}
