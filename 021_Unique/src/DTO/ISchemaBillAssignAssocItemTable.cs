/*
 * Declares TableOrViewName plus billed-assignment and record GUID members, each with an
 * includeTableName flag.
 */
namespace Unique.DTO
{
    public interface ISchemaBillAssignAssocItemTable
    {
        string TableOrViewName();

        string FnBilledAssignmentGUID(bool includeTableName = false);

        string FnRecordGUID(bool includeTableName = false);
    }
}
