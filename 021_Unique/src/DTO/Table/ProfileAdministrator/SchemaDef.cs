/*
 * Compile-time constants for the ProfileAdministrator table name and its two key column names.
 */
namespace Unique.DTO.Table.ProfileAdministrator
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileAdministrator";
        public const string FdAdministratorProfileGUID = "AdministratorProfileGUID";
        public const string FdProfileGUID = "ProfileGUID";
    }
}
