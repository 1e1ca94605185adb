/*
 * Names the PackageOrderSelectionList source and its sixteen columns. These are package
 * descriptors, three Limit_By columns next to SiteGUID and OrganizationGUID, sorting and quantity
 * columns, and two Total cost columns. Field mirrors the array one for one, with identical text.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PackageOrderSelectionList
    {
        public const string TableName = "PackageOrderSelectionList";
        /// <summary>
        /// Enumerating Fields yields GUID through Total_Recurring_Cost in this order. readonly
        /// fixes only the array reference, so an element a caller writes into changes for every
        /// other reader of the same array.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Package_Name",
            "Description",
            "Limit_By_Site",
            "Limit_By_Organization",
            "Limit_By_Subscriber_Type",
            "Package_Type",
            "Package_Action",
            "SiteGUID",
            "OrganizationGUID",
            "Is_Private",
            "PackageCategoryGUID",
            "SortOrder",
            "Quantity_To_Create",
            "Total_One_Time_Cost",
            "Total_Recurring_Cost",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Package_Name = "Package_Name";
            public const string Description = "Description";
            public const string Limit_By_Site = "Limit_By_Site";
            public const string Limit_By_Organization = "Limit_By_Organization";
            public const string Limit_By_Subscriber_Type = "Limit_By_Subscriber_Type";
            public const string Package_Type = "Package_Type";
            public const string Package_Action = "Package_Action";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Is_Private = "Is_Private";
            public const string PackageCategoryGUID = "PackageCategoryGUID";
            /// <summary>
            /// SortOrder has no underscore here, unlike Sort_Order in the phone book classes, so a
            /// lookup must use this class's own spelling.
            /// </summary>
            public const string SortOrder = "SortOrder";
            public const string Quantity_To_Create = "Quantity_To_Create";
            /// <summary>
            /// The two Total cost columns close both the array and Field.
            /// </summary>
            public const string Total_One_Time_Cost = "Total_One_Time_Cost";
            public const string Total_Recurring_Cost = "Total_Recurring_Cost";
        }
    }
}
