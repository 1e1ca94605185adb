/*
 * Holds the ProfileActionAssoc table name and each of its column names as compile-time constants,
 * so code can refer to them without repeating string literals.
 */
namespace Unique.DTO.Table.ProfileActionAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileActionAssoc";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdActionKey = "ActionKey";
        public const string FdEnabled = "Enabled";
        public const string FdVisible = "Visible";
    }
}
