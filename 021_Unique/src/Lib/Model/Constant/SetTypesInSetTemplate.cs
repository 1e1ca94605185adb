/*
 * Names a seven-column table that relates a switch and a template name to a set's name in the
 * switch and to its set type, whose name and category are also carried as columns.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetTypesInSetTemplate {
    #region Constants

    public const string TableName = "SetTypesInSetTemplate";

    public static class Field {
        public const string GUID = "GUID";
        public const string SwitchGUID = "SwitchGUID";
        public const string Template_Name = "Template_Name";
        public const string Set_Name_In_Switch = "Set_Name_In_Switch";
        public const string SetTypeGUID = "SetTypeGUID";
        public const string Set_Type_Name = "Set_Type_Name";
        public const string Set_Category = "Set_Category";
    }

    /// <summary>
    /// Seven entries in declared order; Fields[6] is "Set_Category".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SwitchGUID,
        Field.Template_Name,
        Field.Set_Name_In_Switch,
        Field.SetTypeGUID,
        Field.Set_Type_Name,
        Field.Set_Category
    };

    #endregion
}
