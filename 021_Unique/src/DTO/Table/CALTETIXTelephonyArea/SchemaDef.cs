/*
 * Lists the CALTETIXTelephonyArea column names and table name as constants, one per DTOBasic
 * property. Each value must equal the matching Column attribute and SchemaName string, since
 * nothing here checks it.
 */
namespace Unique.DTO.Table.CALTETIXTelephonyArea
{
    /// <summary>
    /// Being const, these values are compiled into callers, so a rename needs every dependent
    /// assembly rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string FdGUID = "GUID";
        public const string FdCALTETIXTelephonyAreaAreaCode = "CALTETIX_Telephony_Area_Area_Code";
        public const string FdCALTETIXTelephonyAreaCountryCode = "CALTETIX_Telephony_Area_Country_Code";
        public const string FdCALTETIXTelephonyAreaCountryDefault = "CALTETIX_Telephony_Area_Country_Default";
        public const string FdCALTETIXTelephonyAreaDefaultPSTNService = "CALTETIX_Telephony_Area_Default_PSTN_Service";
        public const string FdCALTETIXTelephonyAreaName = "CALTETIX_Telephony_Area_Name";
        public const string FdCALTETIXTelephonyAreaPbxNumber = "CALTETIX_Telephony_Area_Pbx_Number";
        public const string FdCALTETIXTelephonyAreaSystemDefault = "CALTETIX_Telephony_Area_System_Default";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string TableOrViewName = "CALTETIXTelephonyArea";
    }
}
