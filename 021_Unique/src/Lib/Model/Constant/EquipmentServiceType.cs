/*
 * Names the Equipment_Service_Type table and its eleven columns as string constants, with Fields
 * and Field in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceType
    {
        /// <summary>
        /// The table name separates words with underscores, unlike the class name.
        /// </summary>
        public const string TableName = @"Equipment_Service_Type";
        public static readonly string[] Fields = new string[] { "GUID", "Equipment_Or_Service_Type", "Is_Service_Type", "Inventory_Policy", "Allow_Cost_Adjustment", "Return_Policy", "Default_Zero_Cost_Billing_Policy", "Default_Vendor_Import_Charge_Billing_Policy", "Default_System_Charge_Billing_Policy", "DefaultTypeOfServiceGUID", "DefaultReportCategoryGUID" };

        public static class Field
        {
            public const string GUID = @"GUID";
            /// <summary>
            /// Spelled with a capital Or, unlike the lower-case or in EquipmentServiceMain's
            /// Equipment_or_Service_Name.
            /// </summary>
            public const string Equipment_Or_Service_Type = @"Equipment_Or_Service_Type";
            public const string Is_Service_Type = @"Is_Service_Type";
            public const string Inventory_Policy = @"Inventory_Policy";
            public const string Allow_Cost_Adjustment = @"Allow_Cost_Adjustment";
            public const string Return_Policy = @"Return_Policy";
            /// <summary>
            /// These five Default columns share their names, less the Default or Default_ prefix,
            /// with columns of EquipmentServiceMain.
            /// </summary>
            public const string Default_Zero_Cost_Billing_Policy = @"Default_Zero_Cost_Billing_Policy";
            public const string Default_Vendor_Import_Charge_Billing_Policy = @"Default_Vendor_Import_Charge_Billing_Policy";
            public const string Default_System_Charge_Billing_Policy = @"Default_System_Charge_Billing_Policy";
            public const string DefaultTypeOfServiceGUID = @"DefaultTypeOfServiceGUID";
            public const string DefaultReportCategoryGUID = @"DefaultReportCategoryGUID";

        }
    }
}
