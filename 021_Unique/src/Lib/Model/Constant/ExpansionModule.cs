/*
 * Names the ExpansionModule table and its three columns, GUID, Expansion_Module and Switch_Type,
 * as string constants; Fields and Field follow the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class ExpansionModule
    {
        public const string TableName = @"ExpansionModule";
        public static readonly string[] Fields = new string[] { "GUID", "Expansion_Module", "Switch_Type" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Expansion_Module = @"Expansion_Module";
            public const string Switch_Type = @"Switch_Type";

        }
    }
}
