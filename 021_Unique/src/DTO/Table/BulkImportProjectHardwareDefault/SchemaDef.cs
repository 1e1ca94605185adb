/*
 * Holds the table name and every column name of BulkImportProjectHardwareDefault as compile-time
 * constants, so code can use the names without creating a SchemaName instance. Each value matches
 * the column attribute on DTOBasic.
 */
namespace Unique.DTO.Table.BulkImportProjectHardwareDefault
{
    public class SchemaDef
    {
        /// <summary>
        /// C# inlines const values into the code that uses them, so after one of these texts
        /// changes, every referencing assembly must be rebuilt to see the new name.
        /// </summary>
        public const string TableOrViewName = "BulkImportProjectHardwareDefault";
        public const string FdGUID = "GUID";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        /// <summary>
        /// Values are the raw column names with their underscores, not the property names.
        /// </summary>
        public const string FdHardwarePurchaseDate = "Hardware_Purchase_Date";
        public const string FdHardwareTypeGUID = "HardwareTypeGUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdHardwareManufacturer = "Hardware_Manufacturer";
        public const string FdHardwareModelNumber = "Hardware_Model_Number";
        public const string FdHardwareModelDescription = "Hardware_Model_Description";
        public const string FdHardwareUserName = "Hardware_User_Name";
        public const string FdHardwareUserPhone = "Hardware_User_Phone";
        public const string FdHardwareUserEmail = "Hardware_User_Email";
        public const string FdHardwareMemo = "Hardware_Memo";
        public const string FdHardwareDate1 = "Hardware_Date_1";
        public const string FdHardwareDate2 = "Hardware_Date_2";
        public const string FdHardwareDate3 = "Hardware_Date_3";
        public const string FdHardwareMisc1 = "Hardware_Misc_1";
        public const string FdHardwareMisc2 = "Hardware_Misc_2";
        public const string FdHardwareMisc3 = "Hardware_Misc_3";
        public const string FdHardwareMisc4 = "Hardware_Misc_4";
        public const string FdHardwareMisc5 = "Hardware_Misc_5";
    }
}
