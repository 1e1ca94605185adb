/*
 * Names the CallPickupGroupWithSiteAndSwitch view and its seven columns as const strings.
 * DTOBasic's Column attributes and SchemaName's methods read these values.
 */
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallPickupGroupWithSiteAndSwitch
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CallPickupGroupWithSiteAndSwitch";

        public const string FdGUID = "GUID";
        public const string FdSwitchName = "Switch_Name";
        public const string FdCallPickupName = "Call_Pickup_Name";
        public const string FdDescription = "Description";
        public const string FdSite = "Site";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
    }
}
