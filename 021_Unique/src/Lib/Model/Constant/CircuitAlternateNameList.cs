/*
 * Names the CircuitAlternateNameList table and its five fields, as an ordered array and as named
 * constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CircuitAlternateNameList
    {
        public const string TableName = "CircuitAlternateNameList";

        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "Alternate_Name",
            "Circuit_Name",
            "Circuit_Type",
            "SiteGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Alternate_Name = "Alternate_Name";
            public const string Circuit_Name = "Circuit_Name";
            /// <summary>
            /// Circuit_Type appears only in this set; Circuit uses CircuitTypeGUID.
            /// </summary>
            public const string Circuit_Type = "Circuit_Type";
            public const string SiteGUID = "SiteGUID";
        }
    }
}
