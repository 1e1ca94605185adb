/*
 * Declares string constants for the UserSettings name: the Fields array lists all nine names from
 * the nested Field class in declaration order, and each Field constant's value equals its
 * identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class UserSetting
    {
        public const string TableName = "UserSettings";

        /// <summary>
        /// Positions follow declaration order, so Fields[2] is Setting_Name and Fields[8] is
        /// Max_Number_Value; a new Field constant stays out of this array until it is also listed
        /// here.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.UserGUID,
            Field.Setting_Name,
            Field.Setting_Value,
            Field.Category,
            Field.Description,
            Field.Data_Type,
            Field.Min_Number_Value,
            Field.Max_Number_Value
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string Setting_Name = "Setting_Name";
            public const string Setting_Value = "Setting_Value";
            public const string Category = "Category";
            public const string Description = "Description";
            public const string Data_Type = "Data_Type";
            public const string Min_Number_Value = "Min_Number_Value";
            public const string Max_Number_Value = "Max_Number_Value";
        }
    }
}
