/*
 * Gives each PortalCallDetailForManager column name through a stateless instance method. Passing
 * true prefixes "PortalCallDetailForManager." to qualify the name. All fourteen methods follow the
 * same pattern and repeat the literals from SchemaDef instead of referring to them, so the two
 * lists must be edited together.
 */
namespace Unique.DTO.View.PortalCallDetailForManager
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PortalCallDetailForManager";
        }
        /// <summary>
        /// FnBilledHistoryGUID() returns "BilledHistoryGUID"; FnBilledHistoryGUID(true) returns
        /// "PortalCallDetailForManager.BilledHistoryGUID".
        /// </summary>
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            var retVal = "BilledHistoryGUID";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        /// <summary>
        /// No quoting or bracketing is applied to short names such as State or Number.
        /// </summary>
        public string FnState(bool includeTableName = false)
        {
            var retVal = "State";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnCountry(bool includeTableName = false)
        {
            var retVal = "Country";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnNumber(bool includeTableName = false)
        {
            var retVal = "Number";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        /// <summary>
        /// The column is Called_Number: the returned string keeps the underscore even though the
        /// method name omits it.
        /// </summary>
        public string FnCalledNumber(bool includeTableName = false)
        {
            var retVal = "Called_Number";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnTotalCost(bool includeTableName = false)
        {
            var retVal = "TotalCost";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        /// <summary>
        /// The PortalCallDetail SchemaName has neither FnBillingAccountGUID nor FnSubscriberGUID;
        /// both exist only in this class.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            var retVal = "BillingAccountGUID";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var retVal = "SubscriberGUID";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        /// <summary>
        /// FnBillFromDate(true) yields "PortalCallDetailForManager.Bill_From_Date". FnBillToDate
        /// gives the paired column Bill_To_Date.
        /// </summary>
        public string FnBillFromDate(bool includeTableName = false)
        {
            var retVal = "Bill_From_Date";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnBillToDate(bool includeTableName = false)
        {
            var retVal = "Bill_To_Date";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        /// <summary>
        /// Original_Called_Date is the typed call date. FnCalledDate and FnCalledTime below name
        /// the text columns.
        /// </summary>
        public string FnOriginalCalledDate(bool includeTableName = false)
        {
            var retVal = "Original_Called_Date";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnCalledDate(bool includeTableName = false)
        {
            var retVal = "CalledDate";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        public string FnCalledTime(bool includeTableName = false)
        {
            var retVal = "CalledTime";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
        /// <summary>
        /// The prefix is hard-coded in every method, so renaming the view means changing it in each
        /// method, in TableOrViewName and in SchemaDef.
        /// </summary>
        public string FnDuration(bool includeTableName = false)
        {
            var retVal = "Duration";
            if (includeTableName) { retVal = "PortalCallDetailForManager." + retVal; }
            return retVal;
        }
    }
}
