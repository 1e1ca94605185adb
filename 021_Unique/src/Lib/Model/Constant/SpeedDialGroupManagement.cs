/*
 * Names a five-column table that lists speed-dial names with a port number, a switch and a switch
 * type.
 */
namespace Unique.Lib.Model.Constant; 

public static class SpeedDialGroupManagement {
    #region Constants

    public const string TableName = "SpeedDialGroupManagement";

    public static class Field {
        public const string GUID = "GUID";
        public const string Speed_Dial_Name = "Speed_Dial_Name";
        public const string Port_Number = "Port_Number";
        /// <summary>
        /// Unlike SpeedDialGroup, this table carries both a SwitchGUID and a SwitchType column.
        /// </summary>
        public const string SwitchGUID = "SwitchGUID";
        public const string SwitchType = "SwitchType";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.Speed_Dial_Name,
        Field.Port_Number,
        Field.SwitchGUID,
        Field.SwitchType
    };

    #endregion
}
