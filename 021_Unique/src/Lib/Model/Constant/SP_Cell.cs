/*
 * Names a five-column table, keyed by GUID, that ties a Directory_Number to a site, an
 * organization and a subscriber.
 */
namespace Unique.Lib.Model.Constant; 

public static class SP_Cell {
    #region Constants

    public const string TableName = "SP_Cell";

    public static class Field {
        public const string GUID = "GUID";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string Directory_Number = "Directory_Number";
        public const string SubscriberGUID = "SubscriberGUID";
    }

    /// <summary>
    /// Fields.Length is 5; unlike the set tables, this one has no building, floor, room or jack
    /// columns.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.Directory_Number,
        Field.SubscriberGUID
    };

    #endregion
}
