/*
 * Compile-time names for the CiscoConfidentialAccessLevel table and its four columns; const values
 * are copied into calling code when it compiles.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoConfidentialAccessLevel
{
    public class SchemaDef
    {
        public const string TableOrViewName = @"CiscoConfidentialAccessLevel";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCALEnum = "CAL_Enum";
        public const string FdConfidentialAccessLevel = "Confidential_Access_Level";
    }
}
