/*
 * Names the CALTETIXLan table and its seven columns for the DTOBasic attributes and SchemaName.
 */
namespace Unique.DTO.Table.CALTETIXLan
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CALTETIXLan";

// Table fields
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Constants keep the NECLAN prefix while their column values start with CALTETIX_LAN, so
        /// FdNECLANName is CALTETIX_LAN_Name.
        /// </summary>
        public const string FdNECLANName = "CALTETIX_LAN_Name";
        public const string FdNECLANIsDefault = "CALTETIX_LAN_Is_Default";
        public const string FdNECLANPSTNFailover = "CALTETIX_LAN_PSTN_Failover";
        public const string FdNECLANInterLANCalls = "CALTETIX_LAN_Inter_LAN_Calls";
        public const string FdNECLANPublic = "CALTETIX_LAN_Public";
// View fields
    }
}
