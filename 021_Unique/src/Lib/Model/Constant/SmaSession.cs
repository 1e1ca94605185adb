/*
 * Names a five-column session table keyed by SessionID rather than GUID, with switch, user, date
 * and start time columns.
 */
namespace Unique.Lib.Model.Constant; 

public static class SmaSession {
    #region Constants

    /// <summary>
    /// The value is plural, "SmaSessions", unlike the class name.
    /// </summary>
    public const string TableName = "SmaSessions";

    public static class Field {
        public const string SessionID = "SessionID";
        public const string SwitchGUID = "SwitchGUID";
        public const string UserGUID = "UserGUID";
        /// <summary>
        /// Date and StartTime are kept as separate columns.
        /// </summary>
        public const string Date = "Date";
        public const string StartTime = "StartTime";
    }

    public static readonly string[] Fields = {
        Field.SessionID,
        Field.SwitchGUID,
        Field.UserGUID,
        Field.Date,
        Field.StartTime
    };

    #endregion
}
