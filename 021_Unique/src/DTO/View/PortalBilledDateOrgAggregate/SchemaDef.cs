/*
 * Compile-time column names for the PortalBilledDateOrgAggregate view: a bill start date, a
 * subscriber key and a From/To date pair.
 */
namespace Unique.DTO.View.PortalBilledDateOrgAggregate
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalBilledDateOrgAggregate";
        public const string FdBillFromDate = "Bill_From_Date";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdFromDate = "From_Date";
        public const string FdToDate = "To_Date";
    }
}
