/*
 * Names a nine-column table of standard buttons, each with primary, number, type, channel and
 * expansion group columns, links to a standard set device and a standard directory, and a
 * VersionStamp.
 */
namespace Unique.Lib.Model.Constant;

public static class StandardButton {
    #region Constants

    public const string TableName = "StandardButton";

    public static class Field {
        public const string GUID = "GUID";
        public const string Is_Primary = "Is_Primary";
        public const string Button_Number = "Button_Number";
        public const string Button_Type = "Button_Type";
        public const string Button_Channel = "Button_Channel";
        public const string Expansion_Group_Number = "Expansion_Group_Number";
        public const string StandardSetDeviceGUID = "StandardSetDeviceGUID";
        public const string StandardDirectoryGUID = "StandardDirectoryGUID";
        /// <summary>
        /// StandardDirectory also has a VersionStamp column, and there too it is the last one.
        /// </summary>
        public const string VersionStamp = "VersionStamp";
    }

    /// <summary>
    /// Nine entries; Fields[8] is "VersionStamp".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Is_Primary,
        Field.Button_Number,
        Field.Button_Type,
        Field.Button_Channel,
        Field.Expansion_Group_Number,
        Field.StandardSetDeviceGUID,
        Field.StandardDirectoryGUID,
        Field.VersionStamp
    };

    #endregion
}
