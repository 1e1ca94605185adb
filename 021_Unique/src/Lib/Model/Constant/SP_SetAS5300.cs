/*
 * Names a ten-column table of sets with location, number, subscriber and switch columns; the
 * column list is the same as in SP_SetCisco and SP_SetDevice.
 */
namespace Unique.Lib.Model.Constant;

public static class SP_SetAS5300 {
    #region Constants

    public const string TableName = "SP_SetAS5300";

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
    /// Ten entries in declared order, from "GUID" at index 0 to "SwitchGUID" at index 9; only
    /// TableName sets this class apart from the other two.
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
