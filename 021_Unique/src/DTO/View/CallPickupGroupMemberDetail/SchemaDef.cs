/*
 * Keeps the CallPickupGroupMemberDetail view name and its eleven column names as const strings for
 * DTOBasic's attributes and SchemaName.
 */
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallPickupGroupMemberDetail
{
    public class SchemaDef
    {
        /// <summary>
        /// Spelled with a lowercase u in Pickup, unlike CallPickUpGroupMemberView. It must equal
        /// the literals in DTOBasic and SchemaName.
        /// </summary>
        public const string TableOrViewName = "CallPickupGroupMemberDetail";

        public const string FdGUID = "GUID";
        public const string FdCallPickupName = "Call_Pickup_Name";
        public const string FdCallPickupDescription = "Call_Pickup_Description";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdPortName = "Port_Name";
        public const string FdCPUOptions = "CPU_Options";
        public const string FdSite = "Site";
        public const string FdSwitchName = "Switch_Name";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
    }
}
