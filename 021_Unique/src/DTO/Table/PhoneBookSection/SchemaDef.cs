/*
 * Holds the PhoneBookSection table name and its six column names as constants, so DTOBasic can
 * pass them as attribute arguments and SchemaName can use the table name as a prefix.
 */
#pragma warning disable 1591     // Missing XML Comment
namespace Unique.DTO.Table.PhoneBookSection
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PhoneBookSection";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdPhoneBookSectionCode = "Phone_Book_Section_Code";
        public const string FdPhoneBookSectionName = "Phone_Book_Section_Name";
        public const string FdSortOrder = "Sort_Order";
        public const string FdNewPage = "New_Page";
    }
}
