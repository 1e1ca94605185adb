/*
 * Column-name constants for the PortalBillLastDueDate view. Because they are const, their values
 * are compiled into every caller, so a change needs those callers rebuilt.
 */
namespace Unique.DTO.View.PortalBillLastDueDate
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalBillLastDueDate";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdLastDueDate = "Last_Due_Date";
    }
}
