/*
 * Compile-time constants for the ProfileFieldRestriction table and its seven column names, spelled
 * as stored with underscores, such as "Restrict_Global_Changing" for the RestrictGlobalChanging
 * property.
 */
namespace Unique.DTO.Table.ProfileFieldRestriction
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileFieldRestriction";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdTableName = "Table_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdRestrictGlobalChanging = "Restrict_Global_Changing";
        public const string FdRestrictOrderChanging = "Restrict_Order_Changing";
        public const string FdRestrictOrderViewing = "Restrict_Order_Viewing";
        public const string FdRestrictReporting = "Restrict_Reporting";
    }
}
