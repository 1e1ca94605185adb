/*
 * Names fourteen fields for a view of assigned equipment and services. These cover the directory
 * number, type and name, vendor equipment name, dates, quantity, serial number, billed and
 * one-time amounts, and vendor media import references. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceAssignedViewWithoutSetButton
    {
        public const string TableName = "EquipmentServiceAssignedViewWithoutSetButton";

        /// <summary>
        /// Fourteen entries, GUID first and One_Time_Cost last, all read from the Field constants.
        /// </summary>
        public static readonly string[] Fields = { 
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

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Directory_Number = "Directory_Number";
            public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
            /// <summary>
            /// Capital "Or" in both type and name, matching the stock classes but not
            /// EquipmentServiceAssignedList.
            /// </summary>
            public const string Equipment_Or_Service_Name = "Equipment_Or_Service_Name";
            public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
            public const string Install_Date = "Install_Date";
            public const string Delete_Date = "Delete_Date";
            public const string Quantity = "Quantity";
            public const string Serial_Number = "Serial_Number";
            public const string Amount_Billed = "Amount_Billed";
            /// <summary>
            /// These three spell out "Project" in full, where EquipmentServiceAssignedItem uses
            /// "Prj" for the file and group fields, so the strings are not interchangeable.
            /// </summary>
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportProjectFileGUID = "VendorMediaImportProjectFileGUID";
            public const string VendorMediaImportProjectGroupGUID = "VendorMediaImportProjectGroupGUID";
            /// <summary>
            /// Last in both Field and Fields. Amount_Billed is listed before the import references.
            /// </summary>
            public const string One_Time_Cost = "One_Time_Cost";
        }
    }
}
