/*
 * Names a seven-column table that links a SetTypeGUID to a SwitchType, together with protocol,
 * version and expansion-module columns.
 */
namespace Unique.Lib.Model.Constant;

public static class SetTypeBySwitchType {
    #region Constants

    public const string TableName = "SetTypeBySwitchType";

    public static class Field {
        public const string GUID = "GUID";
        public const string SetTypeGUID = "SetTypeGUID";
        public const string SwitchType = "SwitchType";
        public const string Set_Protocol = "Set_Protocol";
        public const string Set_Version = "Set_Version";
        /// <summary>
        /// ExpansionModuleGUID and Expansion_Module_Count sit next to each other; one is written in
        /// camel case and the other with underscores.
        /// </summary>
        public const string ExpansionModuleGUID = "ExpansionModuleGUID";
        public const string Expansion_Module_Count = "Expansion_Module_Count";
    }

    /// <summary>
    /// Seven entries, in declared order.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SetTypeGUID,
        Field.SwitchType,
        Field.Set_Protocol,
        Field.Set_Version,
        Field.ExpansionModuleGUID,
        Field.Expansion_Module_Count
    };

    #endregion
}
