/*
 * Holds the table and column names as compile-time constants, which must match the strings in
 * DTOBasic's attributes and in SchemaName.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoCommonDeviceConfiguration
{
    public class SchemaDef
    {
        public const string TableOrViewName = @"CiscoCommonDeviceConfiguration";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCommonDeviceConfiguration = "Common_Device_Configuration";
    }
}
