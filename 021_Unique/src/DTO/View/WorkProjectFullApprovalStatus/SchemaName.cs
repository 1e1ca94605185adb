/*
 * Turns the WorkProjectFullApprovalStatus column constants from SchemaDef into names ready for
 * query text, either bare or prefixed with the view name. Each Fn method reads one SchemaDef
 * constant and returns it unchanged, or, when includeTableName is true, with TableOrViewName() and
 * a dot in front. The class has no fields, so any instance gives the same results and the methods
 * can be called in any order. There is exactly one Fn method per SchemaDef column constant, so a
 * new column needs both a constant and a matching method.
 */
namespace Unique.DTO.View.WorkProjectFullApprovalStatus
{
    public class SchemaName
    {
        /// <summary>
        /// Returns a literal rather than reading SchemaDef.TableOrViewName, so the two values are
        /// kept equal only by hand. If they drift apart, qualified names from this class will name
        /// a different view than SchemaDef does.
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkProjectFullApprovalStatus";
        }

        /// <summary>
        /// With the default false, FnGUID() returns "GUID", and FnGUID(true) returns
        /// "WorkProjectFullApprovalStatus.GUID". The prefix is joined with a plain dot and no
        /// quoting or brackets, so this relies on the view and column names being plain
        /// identifiers, as every name here is.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// Site and GUID also exist, with the same strings, in the
        /// WorkProjectFullApprovalStatusComponents view. A bare name therefore does not tell the
        /// two views apart, while FnSite(true) yields "WorkProjectFullApprovalStatus.Site".
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSite;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// FnGeneralOrderNumber(true) gives "WorkProjectFullApprovalStatus.General_Order_Number";
        /// the method name drops the underscores that the column name keeps.
        /// </summary>
        public string FnGeneralOrderNumber(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderNumber;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnOrderNumber(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdOrderNumber;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// OrderGUID is defined only for this view; the components SchemaName has no such method,
        /// so code that swaps one class for the other cannot call it.
        /// </summary>
        public string FnOrderGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdOrderGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// Returns "Resource_Approval_Status", or
        /// "WorkProjectFullApprovalStatus.Resource_Approval_Status" when includeTableName is true;
        /// the method names the column only and does nothing with its values.
        /// </summary>
        public string FnResourceApprovalStatus(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdResourceApprovalStatus;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnResourceNotes(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdResourceNotes;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnPackageName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdPackageName;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnOrganization(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdOrganization;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnBuilding(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdBuilding;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnOpenDate(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdOpenDate;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnCloseDate(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCloseDate;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// Columns ending in GUID have no underscore before it (SubscriberGUID), while other
        /// multi-word columns do (Subscriber_Name). Copy the SchemaDef constant instead of retyping
        /// the name when you add a similar method.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSubscriberGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnSubscriberName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSubscriberName;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// The three location GUID methods sit after the name columns but follow the same pattern:
        /// read the constant, and prefix it only on request.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSiteGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdOrganizationGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnBuildingGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdBuildingGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// The ten miscellaneous methods differ only in the constant they read; for example,
        /// FnGeneralOrderMiscellaneous1(true) yields
        /// "WorkProjectFullApprovalStatus.General_Order_Miscellaneous_1".
        /// </summary>
        public string FnGeneralOrderMiscellaneous1(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous1;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous2(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous2;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous3(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous3;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous4(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous4;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous5(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous5;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous6(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous6;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous7(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous7;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous8(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous8;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderMiscellaneous9(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous9;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// Slot 10 ends the miscellaneous run. SchemaDef defines no eleventh column, so there is no
        /// method for one.
        /// </summary>
        public string FnGeneralOrderMiscellaneous10(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous10;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// FnGeneralOrderDate1 through FnGeneralOrderDate5 cover the five numbered date columns,
        /// with the same bare or qualified output as the other methods.
        /// </summary>
        public string FnGeneralOrderDate1(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderDate1;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderDate2(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderDate2;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderDate3(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderDate3;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderDate4(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderDate4;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnGeneralOrderDate5(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderDate5;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// Declared last, like its SchemaDef constant, while the components classes list it among
        /// the order fields. Each method stands alone, so its position changes nothing.
        /// </summary>
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdResourceManagerGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }
    }
}
