/*
 * Names a four-column table that links a StandardDirectoryGUID to a CiscoDirectoryGuid for a given
 * SwitchGUID.
 */
namespace Unique.Lib.Model.Constant;

public static class StandardDirectoryCiscoDirectoryAssoc {
    #region Constants

    public const string TableName = "StandardDirectoryCiscoDirectoryAssoc";

    public static class Field {
        public const string GUID = "GUID";
        public const string StandardDirectoryGUID = "StandardDirectoryGUID";
        /// <summary>
        /// This value ends in "Guid", not "GUID" like the other columns here.
        /// </summary>
        public const string CiscoDirectoryGuid = "CiscoDirectoryGuid";
        public const string SwitchGUID = "SwitchGUID";
    }

    public static readonly string[] Fields = {
        Field.GUID,
        Field.StandardDirectoryGUID,
        Field.CiscoDirectoryGuid,
        Field.SwitchGUID
    };

    #endregion
}
