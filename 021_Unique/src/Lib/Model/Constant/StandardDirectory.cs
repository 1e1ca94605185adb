/*
 * Names an eleven-column table of standard directory numbers with a number plan listing, a site
 * and organization, five miscellaneous columns and a VersionStamp.
 */
namespace Unique.Lib.Model.Constant;

public static class StandardDirectory {
    #region Constants

    public const string TableName = "StandardDirectory";

    public static class Field {
        public const string GUID = "GUID";
        public const string Standard_Directory_Number = "Standard_Directory_Number";
        public const string NumberPlanListingGUID = "NumberPlanListingGUID";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// Each of the five Miscellaneous constants is split over two lines, but its value is still
        /// the same text as the member name.
        /// </summary>
        public const string Standard_Directory_Miscellaneous_1
            = "Standard_Directory_Miscellaneous_1";
        public const string Standard_Directory_Miscellaneous_2
            = "Standard_Directory_Miscellaneous_2";
        public const string Standard_Directory_Miscellaneous_3
            = "Standard_Directory_Miscellaneous_3";
        public const string Standard_Directory_Miscellaneous_4
            = "Standard_Directory_Miscellaneous_4";
        public const string Standard_Directory_Miscellaneous_5
            = "Standard_Directory_Miscellaneous_5";
        public const string VersionStamp = "VersionStamp";
    }

    /// <summary>
    /// Eleven entries; the Miscellaneous columns occupy indices 5 to 9 and VersionStamp is at index
    /// 10.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Standard_Directory_Number,
        Field.NumberPlanListingGUID,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.Standard_Directory_Miscellaneous_1,
        Field.Standard_Directory_Miscellaneous_2,
        Field.Standard_Directory_Miscellaneous_3,
        Field.Standard_Directory_Miscellaneous_4,
        Field.Standard_Directory_Miscellaneous_5,
        Field.VersionStamp
    };

    #endregion
}
