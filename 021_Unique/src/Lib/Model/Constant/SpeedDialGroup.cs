/*
 * Names a four-column table of speed-dial groups, each tied to a switch and a directory line and
 * carrying a description.
 */
namespace Unique.Lib.Model.Constant;

public static class SpeedDialGroup {
    #region Constants

    public const string TableName = "SpeedDialGroup";

    public static class Field {
        public const string GUID = "GUID";
        public const string SwitchGUID = "SwitchGUID";
        public const string DirectoryLineGUID = "DirectoryLineGUID";
        public const string Description = "Description";
    }

    /// <summary>
    /// Fields.Length is 4, in declared order.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SwitchGUID,
        Field.DirectoryLineGUID,
        Field.Description
    };

    #endregion
}
