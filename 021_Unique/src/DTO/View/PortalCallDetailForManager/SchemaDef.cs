/*
 * Constants naming the fourteen columns of the PortalCallDetailForManager view, matching the DTO's
 * attribute strings one for one. They are const, so their values are copied into referencing
 * assemblies at build time, and a change takes effect there only after a rebuild.
 */
namespace Unique.DTO.View.PortalCallDetailForManager
{
    public class SchemaDef
    {
        public const string TableOrViewName = "PortalCallDetailForManager";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdState = "State";
        public const string FdCountry = "Country";
        public const string FdNumber = "Number";
        public const string FdCalledNumber = "Called_Number";
        public const string FdTotalCost = "TotalCost";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdBillFromDate = "Bill_From_Date";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdOriginalCalledDate = "Original_Called_Date";
        public const string FdCalledDate = "CalledDate";
        public const string FdCalledTime = "CalledTime";
        public const string FdDuration = "Duration";
    }
}
