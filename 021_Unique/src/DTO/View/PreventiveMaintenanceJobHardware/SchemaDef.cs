/*
 * Lists the hardware view's name and the names of its 28 columns as constants. DTOBasic uses them
 * in both of its mapping attributes, and SchemaName returns them bare or prefixed with the view
 * name. GUID, Site, Organization_Name and PreventiveMaintenanceJobGUID also appear in the task
 * view's definitions, so code that joins the two views needs qualified names. Because they are
 * constants, the values are compiled into callers, which need rebuilding after a change.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobHardware {
    using System.Data.SqlClient;
    
    public class SchemaDef  {
        // Instance Column Names
        public const string TableOrViewName = "PreventiveMaintenanceJobHardware";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdHardwareType = "Hardware_Type";
        public const string FdVendorName = "Vendor_Name";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdSite = "Site";
        public const string FdGUID = "GUID";
        public const string FdHardwareIdentifier = "Hardware_Identifier";
        public const string FdHardwarePurchaseDate = "Hardware_Purchase_Date";
        /// <summary>
        /// The four GUID columns from here to SiteGUID have no underscores, while most other names
        /// here do. Each name has to be copied exactly rather than derived from the property name.
        /// </summary>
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
