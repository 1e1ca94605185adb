/*
 * Names a ten-column set table with location, primary number, subscriber and switch columns, the
 * same list as SP_SetAS5300 and SP_SetCisco.
 */
namespace Unique.Lib.Model.Constant;

public static class SP_SetDevice {
    #region Constants

    public const string TableName = "SP_SetDevice";

    public static class Field {
        public const string GUID = "GUID";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string Floor = "Floor";
        public const string Room = "Room";
        public const string Jack = "Jack";
        public const string Primary_Number = "Primary_Number";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string SwitchGUID = "SwitchGUID";
    }

    /// <summary>
    /// Ten entries; the only value that differs from the two matching classes is TableName,
    /// "SP_SetDevice".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.BuildingGUID,
        Field.Floor,
        Field.Room,
        Field.Jack,
        Field.Primary_Number,
        Field.SubscriberGUID,
        Field.SwitchGUID
    };

    #endregion
}
