/*
 * Holds the column names of the WorkProjectFullApprovalStatusComponents view as string constants,
 * plus the view's name. The columns match WorkProjectFullApprovalStatus except that OrderGUID is
 * absent and two component columns are added. The shared columns use identical strings, so both
 * views can be read with matching names. The components SchemaName reads these constants, and the
 * DTOBasic attributes repeat the same literals, so renaming a column means changing all three
 * places.
 */
namespace Unique.DTO.View.WorkProjectFullApprovalStatusComponents
{
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName.TableOrViewName() returns the same text as its own literal, and DTOBasic uses
        /// it in its TableOrView and TableName attributes; all three must stay equal.
        /// </summary>
        public const string TableOrViewName = "WorkProjectFullApprovalStatusComponents";

        public const string FdGUID = "GUID";
        public const string FdSite = "Site";

        public const string FdGeneralOrderNumber = "General_Order_Number";
        public const string FdOrderNumber = "Order_Number";
        /// <summary>
        /// Declared among the order fields here, while the other view's SchemaDef lists it last;
        /// the string is the same in both.
        /// </summary>
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdResourceApprovalStatus = "Resource_Approval_Status";
        public const string FdResourceNotes = "Resource_Notes";


        /// <summary>
        /// The lowercase "or" in the constant name follows the column name
        /// Component_Number_or_Name.
        /// </summary>
        public const string FdComponentNumberorName = "Component_Number_or_Name";

        /// <summary>
        /// Unlike most multi-word columns here, ComponentType has no underscore. DTOBasic reads it
        /// into a byte? property.
        /// </summary>
        public const string FdComponentType = "ComponentType";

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
    }
}
