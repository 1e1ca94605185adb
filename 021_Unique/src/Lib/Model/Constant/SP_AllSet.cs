/*
 * Names a table of sets with eleven columns: site, organization and building GUIDs, then floor,
 * room and jack, a primary number, the subscriber and switch, and a device type.
 */
namespace Unique.Lib.Model.Constant;

public static class SP_AllSet {
    #region Constants

    /// <summary>
    /// The value is "SP_AllSets", plural, unlike the class name.
    /// </summary>
    public const string TableName = "SP_AllSets";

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
        /// <summary>
        /// SP_SetAS5300, SP_SetCisco and SP_SetDevice have no DeviceType column; their other ten
        /// columns match this class name for name.
        /// </summary>
        public const string DeviceType = "DeviceType";
    }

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
        Field.SwitchGUID,
        Field.DeviceType
    };

    #endregion
}
