/*
 * Names the fields of one assigned equipment or service item. These cover links to the billed
 * assignment and the catalogue item, five miscellaneous slots, and install and delete dates. They
 * also cover adjusted one-time and recurring costs, quantity, and technician, location and work
 * references. Vendor media import links, notes and imported foreign-currency costs complete the
 * set. Each field is defined once in Field, and Fields gathers all twenty-three in declaration
 * order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceAssignedItem
    {
        public const string TableName = "EquipmentServiceAssignedItem";

        /// <summary>
        /// Twenty-three entries in declaration order, from GUID to
        /// Imported_Foreign_Currency_Recurring_Cost.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.BilledAssignmentGUID, 
            Field.EquipmentServiceItemGUID, 
            Field.Item_Miscellaneous_1,
            Field.Item_Miscellaneous_2,
            Field.Item_Miscellaneous_3,
            Field.Item_Miscellaneous_4,
            Field.Item_Miscellaneous_5,
            Field.Install_Date, 
            Field.Delete_Date, 
            Field.Adjusted_One_Time_Cost, 
            Field.Adjusted_Recurring_Cost,
            Field.Quantity,
            Field.TechnicianGUID,
            Field.Location,
            Field.WorkOrderGUID,
            Field.WorkPackageGUID,
            Field.VendorMediaImportProjectGUID,
            Field.VendorMediaImportPrjFileGUID,
            Field.VendorMediaImportPrjGroupGUID,
            Field.Notes,
            Field.Imported_Foreign_Currency_One_Time_Cost,
            Field.Imported_Foreign_Currency_Recurring_Cost
        };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string BilledAssignmentGUID = "BilledAssignmentGUID";
			public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
			/// <summary>
			/// Five numbered slots with identical naming apart from the digit. Fields keeps them in
			/// ascending order from 1 to 5.
			/// </summary>
			public const string Item_Miscellaneous_1 = "Item_Miscellaneous_1";
			public const string Item_Miscellaneous_2 = "Item_Miscellaneous_2";
			public const string Item_Miscellaneous_3 = "Item_Miscellaneous_3";
			public const string Item_Miscellaneous_4 = "Item_Miscellaneous_4";
			public const string Item_Miscellaneous_5 = "Item_Miscellaneous_5";
			/// <summary>
			/// Install_Date and Delete_Date match the spelling in
			/// EquipmentServiceAssignedViewWithoutSetButton.
			/// </summary>
			public const string Install_Date = "Install_Date";
			public const string Delete_Date = "Delete_Date";
			/// <summary>
			/// The adjusted costs come as a one-time and recurring pair, mirrored by the imported
			/// foreign-currency pair at the end.
			/// </summary>
			public const string Adjusted_One_Time_Cost = "Adjusted_One_Time_Cost";
			public const string Adjusted_Recurring_Cost = "Adjusted_Recurring_Cost";
			public const string Quantity = "Quantity";
			public const string TechnicianGUID = "TechnicianGUID";
			public const string Location = "Location";
			public const string WorkOrderGUID = "WorkOrderGUID";
			public const string WorkPackageGUID = "WorkPackageGUID";
			/// <summary>
			/// These three use "Prj" in the file and group names.
			/// EquipmentServiceAssignedViewWithoutSetButton writes "Project" there, so those
			/// strings differ.
			/// </summary>
			public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
			public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
			public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
			public const string Notes = "Notes";
			/// <summary>
			/// Last two fields: the foreign-currency counterparts of the one-time and recurring
			/// costs, listed in that order.
			/// </summary>
			public const string Imported_Foreign_Currency_One_Time_Cost = "Imported_Foreign_Currency_One_Time_Cost";
			public const string Imported_Foreign_Currency_Recurring_Cost = "Imported_Foreign_Currency_Recurring_Cost";
        }
    }
}
