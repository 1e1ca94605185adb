/*
 * Names a three-column table, keyed by GUID, that pairs a Level_Number with a Level_Name.
 */
namespace Unique.Lib.Model.Constant; 

public static class SiteLevel {
    #region Constants

    public const string TableName = "SiteLevel";

    public static class Field {
        public const string GUID = "GUID";
        public const string Level_Number = "Level_Number";
        public const string Level_Name = "Level_Name";
    }

    /// <summary>
    /// Fields.Length is 3.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Level_Number,
        Field.Level_Name
    };

    #endregion
}
