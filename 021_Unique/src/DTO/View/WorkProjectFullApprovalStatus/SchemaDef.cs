/*
 * Holds the column names of the WorkProjectFullApprovalStatus view as string constants, plus the
 * view's own name, so other code can refer to columns without repeating literals. Nothing here
 * runs: the class has no methods and no state. The SchemaName class in the same namespace reads
 * these constants to build plain or view-qualified names. Each string must match its database
 * column exactly, underscores included.
 */
namespace Unique.DTO.View.WorkProjectFullApprovalStatus
{
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName.TableOrViewName() returns the same text as its own literal and does not read
        /// this constant, so renaming the view means changing both.
        /// </summary>
        public const string TableOrViewName = "WorkProjectFullApprovalStatus";

        /// <summary>
        /// C# copies const string values into every compiled caller, so after changing one, each
        /// assembly that uses it must be rebuilt as well as this one.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdSite = "Site";

        public const string FdGeneralOrderNumber = "General_Order_Number";
        public const string FdOrderNumber = "Order_Number";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdResourceApprovalStatus = "Resource_Approval_Status";
        public const string FdResourceNotes = "Resource_Notes";


        public const string FdPackageName = "Package_Name";
        public const string FdOrganization = "Organization";
        public const string FdBuilding = "Building";
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdSubscriberName = "Subscriber_Name";

        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdBuildingGUID = "BuildingGUID";

        /// <summary>
        /// The miscellaneous and date columns are numbered slots, and each constant's suffix
        /// follows the column's suffix; for example, FdGeneralOrderDate3 is General_Order_Date_3.
        /// </summary>
        public const string FdGeneralOrderMiscellaneous1 = "General_Order_Miscellaneous_1";
        public const string FdGeneralOrderMiscellaneous2 = "General_Order_Miscellaneous_2";
        public const string FdGeneralOrderMiscellaneous3 = "General_Order_Miscellaneous_3";
        public const string FdGeneralOrderMiscellaneous4 = "General_Order_Miscellaneous_4";
        public const string FdGeneralOrderMiscellaneous5 = "General_Order_Miscellaneous_5";
        public const string FdGeneralOrderMiscellaneous6 = "General_Order_Miscellaneous_6";
        public const string FdGeneralOrderMiscellaneous7 = "General_Order_Miscellaneous_7";
        public const string FdGeneralOrderMiscellaneous8 = "General_Order_Miscellaneous_8";
        public const string FdGeneralOrderMiscellaneous9 = "General_Order_Miscellaneous_9";
        public const string FdGeneralOrderMiscellaneous10 = "General_Order_Miscellaneous_10";

        public const string FdGeneralOrderDate1 = "General_Order_Date_1";
        public const string FdGeneralOrderDate2 = "General_Order_Date_2";
        public const string FdGeneralOrderDate3 = "General_Order_Date_3";
        public const string FdGeneralOrderDate4 = "General_Order_Date_4";
        public const string FdGeneralOrderDate5 = "General_Order_Date_5";
        /// <summary>
        /// Declared after the date columns here, while the components SchemaDef places it among the
        /// order fields; the position of a constant has no effect.
        /// </summary>
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
    }
}
