/*
 * Names a four-column table whose rows hold a Position and a Number under a SpeedDialGroupGUID.
 */
namespace Unique.Lib.Model.Constant;

public static class SpeedDialGroupMember {
    #region Constants

    public const string TableName = "SpeedDialGroupMember";

    public static class Field {
        public const string GUID = "GUID";
        public const string SpeedDialGroupGUID = "SpeedDialGroupGUID";
        public const string Position = "Position";
        public const string Number = "Number";
    }

    /// <summary>
    /// Fields.Length is 4.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SpeedDialGroupGUID,
        Field.Position,
        Field.Number
    };

    #endregion
}
