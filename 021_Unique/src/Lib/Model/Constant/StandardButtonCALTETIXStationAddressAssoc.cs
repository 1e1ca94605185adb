namespace Unique.Lib.Model.Constant; 

/// <summary>
/// Table and column names for StandardButtonCALTETIXStationAddressAssoc, which holds a
/// StandardButtonGUID, an CALTETIXStationAddressGUID and a SwitchGUID.
/// </summary>
public static class StandardButtonCALTETIXStationAddressAssoc {
    #region Constants

    public const string TableName = "StandardButtonCALTETIXStationAddressAssoc";

    public static class Field {
        public const string GUID = "GUID";
        public const string StandardButtonGUID = "StandardButtonGUID";
        public const string CALTETIXStationAddressGUID = "CALTETIXStationAddressGUID";
        public const string SwitchGUID = "SwitchGUID";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.StandardButtonGUID,
        Field.CALTETIXStationAddressGUID,
        Field.SwitchGUID
    };

    #endregion
}
