/*
 * Names a five-column table that lists standard directory numbers with the number plan name, the
 * listing and the listing GUID.
 */
namespace Unique.Lib.Model.Constant;

public static class StandardDirectoryList {
    #region Constants

    public const string TableName = "StandardDirectoryList";

    public static class Field {
        public const string GUID = "GUID";
        public const string Standard_Directory_Number = "Standard_Directory_Number";
        public const string Number_Plan_Name = "Number_Plan_Name";
        public const string Number_Plan_Listing = "Number_Plan_Listing";
        /// <summary>
        /// Its value is the same as the NumberPlanListingGUID column in StandardDirectory.
        /// </summary>
        public const string NumberPlanListingGUID = "NumberPlanListingGUID";
    }

    /// <summary>
    /// Five entries, in declared order.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Standard_Directory_Number,
        Field.Number_Plan_Name,
        Field.Number_Plan_Listing,
        Field.NumberPlanListingGUID
    };

    #endregion
}
