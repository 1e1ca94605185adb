/*
 * Constants for the SwitchSoftwareLoad table name and its three column names, matching the DTO's
 * attributes.
 */
namespace Unique.DTO.Table.SwitchSoftwareLoad
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSoftwareLoad";
        public const string FdGUID = "GUID";
        public const string FdSwitchType = "Switch_Type";
        public const string FdSoftwareLoad = "Software_Load";
    }
}
