/*
 * Constant table and column names for CiscoCommonPhoneProfile, matching DTOBasic's attributes and
 * SchemaName's returned strings.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoCommonPhoneProfile
{
    public class SchemaDef
    {
        public const string TableOrViewName = @"CiscoCommonPhoneProfile";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCommonPhoneProfile = "Common_Phone_Profile";
    }
}
