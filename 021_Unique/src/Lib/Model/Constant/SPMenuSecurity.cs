/*
 * Names a three-column table that links a SubscriberGUID to a MenuKey, with each row identified by
 * GUID.
 */
namespace Unique.Lib.Model.Constant;

public static class SPMenuSecurity {
    #region Constants

    public const string TableName = "SPMenuSecurity";

    public static class Field {
        public const string GUID = "GUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string MenuKey = "MenuKey";
    }

    /// <summary>
    /// The order matches Field: GUID, SubscriberGUID, MenuKey.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SubscriberGUID,
        Field.MenuKey
    };

    #endregion
}
