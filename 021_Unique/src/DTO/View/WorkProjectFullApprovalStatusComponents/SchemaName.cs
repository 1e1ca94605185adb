/*
 * Builds query-ready names for the WorkProjectFullApprovalStatusComponents view from the constants
 * in this namespace's SchemaDef. Each Fn method returns its constant as is, or, when
 * includeTableName is true, with TableOrViewName() and a dot in front. No method keeps state, so
 * an instance can be reused freely and calls can come in any order. Because most column names
 * repeat those of WorkProjectFullApprovalStatus, the qualified form is the only output that shows
 * which of the two views a name belongs to. The methods pair one to one with the SchemaDef column
 * constants.
 */
namespace Unique.DTO.View.WorkProjectFullApprovalStatusComponents
{
    public class SchemaName
    {
        /// <summary>
        /// A literal, not a read of SchemaDef.TableOrViewName, so a rename of the view must be made
        /// here as well as in SchemaDef and in DTOBasic's attributes.
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkProjectFullApprovalStatusComponents";
        }

        /// <summary>
        /// FnGUID() gives "GUID", and FnGUID(true) gives
        /// "WorkProjectFullApprovalStatusComponents.GUID". The dot join adds no quoting, which
        /// works because every name here is a plain identifier.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        public string FnSite(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSite;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// FnGeneralOrderNumber(true) yields
        /// "WorkProjectFullApprovalStatusComponents.General_Order_Number"; without the flag, it
        /// returns the same "General_Order_Number" as the other view's method.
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
        /// Returns "ResourceManagerGUID" bare, exactly as the other SchemaName does; only the
        /// qualified form, "WorkProjectFullApprovalStatusComponents.ResourceManagerGUID", tells
        /// them apart.
        /// </summary>
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdResourceManagerGUID;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }
        /// <summary>
        /// Names the approval status column. In DTOBasic that column is read into an int?, but this
        /// method returns only the name.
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
        /// <summary>
        /// FnComponentNumberorName(true) yields
        /// "WorkProjectFullApprovalStatusComponents.Component_Number_or_Name". This method and
        /// FnComponentType exist only in this class, with no counterpart for the other view.
        /// </summary>
        public string FnComponentNumberorName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdComponentNumberorName;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// DTOBasic maps this column to byte?, so its values fit 0 to 255 or null. This method
        /// returns just the name, "ComponentType", optionally qualified.
        /// </summary>
        public string FnComponentType(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdComponentType;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// From here down, the methods mirror the other view's class one for one: same bare names,
        /// and they differ only in the view prefix.
        /// </summary>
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
        /// Subscriber, site, organization and building GUID columns keep GUID attached without an
        /// underscore, unlike the name columns such as Subscriber_Name.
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
        /// FnGeneralOrderMiscellaneous4(true) yields
        /// "WorkProjectFullApprovalStatusComponents.General_Order_Miscellaneous_4".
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
        /// Slot 10 is the last miscellaneous column that SchemaDef defines.
        /// </summary>
        public string FnGeneralOrderMiscellaneous10(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderMiscellaneous10;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }

        /// <summary>
        /// The numbered date columns are nullable DateTime values in DTOBasic; these methods only
        /// name them.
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

        /// <summary>
        /// The last method. Unlike the other view's class, ResourceManagerGUID does not follow here
        /// because it was declared earlier among the order fields.
        /// </summary>
        public string FnGeneralOrderDate5(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGeneralOrderDate5;
            if (includeTableName) fdName = TableOrViewName() + "." + fdName;
            return fdName;
        }
    }
}
