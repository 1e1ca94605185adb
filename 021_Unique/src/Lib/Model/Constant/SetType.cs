/*
 * Names a ten-column table of set types with a name, category and manufacturer, four group-count
 * columns, a base set type and a Hidden column.
 */
namespace Unique.Lib.Model.Constant; 

public static class SetType {
    #region Constants

    public const string TableName = "SetType";

    public static class Field {
        public const string GUID = "GUID";
        public const string Set_Type_Name = "Set_Type_Name";
        public const string Set_Category = "Set_Category";
        public const string Set_Manufacturer = "Set_Manufacturer";
        /// <summary>
        /// The four Total_ columns are not all adjacent, because Base_Set_Type sits between the
        /// soft and feature totals, and Fields keeps that same order.
        /// </summary>
        public const string Total_Standard_Groups = "Total_Standard_Groups";
        public const string Total_Soft_Groups = "Total_Soft_Groups";
        public const string Base_Set_Type = "Base_Set_Type";
        public const string Total_Feature_Groups = "Total_Feature_Groups";
        public const string Total_Expansion_Groups = "Total_Expansion_Groups";
        public const string Hidden = "Hidden";
    }

    /// <summary>
    /// Ten entries; Fields[6] is "Base_Set_Type", so anything that depends on positions finds it at
    /// index 6.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.Set_Type_Name,
        Field.Set_Category,
        Field.Set_Manufacturer,
        Field.Total_Standard_Groups,
        Field.Total_Soft_Groups,
        Field.Base_Set_Type,
        Field.Total_Feature_Groups,
        Field.Total_Expansion_Groups,
        Field.Hidden
    };

    #endregion
}
