/*
 * Declares TableOrViewName and two members, for GUID and billing end date, that take
 * includeTableName.
 */
namespace Unique.DTO
{
    public interface ISchemaBillAssignAssoc
    {
        string TableOrViewName();

        string FnGUID(bool includeTableName = false);

        string FnBillingEndDate(bool includeTableName = false);
    }
}
