/*
 * Names one table and its seven columns as string constants, so other code can refer to the table
 * and its columns by these names instead of typing the text again.
 */
namespace Unique.Lib.Model.Constant;

public static class SMALogging {
    #region Constants

    public const string TableName = "SMALogging";

    /// <summary>
    /// Each constant's value is spelled exactly like its member name, so renaming a member does not
    /// change the column text.
    /// </summary>
    public static class Field {
        public const string GUID = "GUID";
        public const string SwitchGUID = "SwitchGUID";
        public const string SessionID = "SessionID";
        public const string UserGUID = "UserGUID";
        public const string Message = "Message";
        public const string Origination = "Origination";
        public const string DateTime = "DateTime";
    }

    /// <summary>
    /// Holds seven entries in declared order, so Fields[0] is "GUID" and Fields[6] is "DateTime".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SwitchGUID,
        Field.SessionID,
        Field.UserGUID,
        Field.Message,
        Field.Origination,
        Field.DateTime
    };

    #endregion
}
