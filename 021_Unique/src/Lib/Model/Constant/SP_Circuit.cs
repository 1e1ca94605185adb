/*
 * Names a ten-column circuit table with the same site, organization, building, floor, room and
 * jack columns as the set tables, followed by Circuit_Name, a billing account and a subscriber.
 */
namespace Unique.Lib.Model.Constant;

public static class SP_Circuit {
    #region Constants

    public const string TableName = "SP_Circuit";

    public static class Field {
        public const string GUID = "GUID";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string Floor = "Floor";
        public const string Room = "Room";
        public const string Jack = "Jack";
        /// <summary>
        /// Where the set tables have Primary_Number and SwitchGUID, this table has Circuit_Name and
        /// BillingAccountGUID.
        /// </summary>
        public const string Circuit_Name = "Circuit_Name";
        public const string BillingAccountGUID = "BillingAccountGUID";
        public const string SubscriberGUID = "SubscriberGUID";
    }

    /// <summary>
    /// Ten entries; Fields[7] is "Circuit_Name" and Fields[9] is "SubscriberGUID".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.BuildingGUID,
        Field.Floor,
        Field.Room,
        Field.Jack,
        Field.Circuit_Name,
        Field.BillingAccountGUID,
        Field.SubscriberGUID
    };

    #endregion
}
