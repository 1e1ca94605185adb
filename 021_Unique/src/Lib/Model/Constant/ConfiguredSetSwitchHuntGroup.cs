/*
 * Names the ConfiguredSetSwitchHuntGroup table and its four columns, both as an ordered array and
 * as named constants, so callers can use a column name through an identifier instead of a literal.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ConfiguredSetSwitchHuntGroup
    {
        public const string TableName = "ConfiguredSetSwitchHuntGroup";

        public static readonly string[] Fields = new string[]
        {
            "GUID","SwitchGUID","Switch_Hunt_Group","Directory_Number"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Switch_Hunt_Group = "Switch_Hunt_Group";
            public const string Directory_Number = "Directory_Number";
        }
    }
}
