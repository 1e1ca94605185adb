/*
 * Compares two standard-directory-default records property by property, with nine checks covering
 * every mapped column, and reports a match only when none of them differs.
 */
namespace Unique.DTO.Table.BulkImportProjectStandardDirectoryDefault
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }

            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
            {
                return false;
            }

            // SiteGUID and OrganizationGUID are nullable: two nulls match, but a null and a value
            // never do.
            if (first.SiteGUID != second.SiteGUID)
            {
                return false;
            }

            if (first.OrganizationGUID != second.OrganizationGUID)
            {
                return false;
            }

            // The five miscellaneous strings use ordinal, case-sensitive equality, so trailing
            // spaces or letter case make records differ, and null never equals an empty string.
            if (first.StandardDirectoryMiscellaneous1 != second.StandardDirectoryMiscellaneous1)
            {
                return false;
            }

            if (first.StandardDirectoryMiscellaneous2 != second.StandardDirectoryMiscellaneous2)
            {
                return false;
            }

            if (first.StandardDirectoryMiscellaneous3 != second.StandardDirectoryMiscellaneous3)
            {
                return false;
            }

            if (first.StandardDirectoryMiscellaneous4 != second.StandardDirectoryMiscellaneous4)
            {
                return false;
            }

            if (first.StandardDirectoryMiscellaneous5 != second.StandardDirectoryMiscellaneous5)
            {
                return false;
            }

            return true;
        }
    }
}
