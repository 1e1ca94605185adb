/*
 * Compile-time constants for the ProfileMenuAssoc table and its six column names, which here are
 * the same as the DTO property names.
 */
namespace Unique.DTO.Table.ProfileMenuAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileMenuAssoc";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdSystemID = "SystemID";
        public const string FdMenuKey = "MenuKey";
        public const string FdEnabled = "Enabled";
        public const string FdVisible = "Visible";
    }
}
