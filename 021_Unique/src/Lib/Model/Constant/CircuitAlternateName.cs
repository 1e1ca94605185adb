/*
 * Holds the CircuitAlternateName table name and its four field names, as an ordered array and as
 * named constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CircuitAlternateName
    {
        public const string TableName = "CircuitAlternateName";

        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "CircuitGUID",
            "Alternate_Name",
            "Description"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// CircuitAlternateNameList has Circuit_Name and Circuit_Type instead of CircuitGUID,
            /// so this constant has no counterpart there.
            /// </summary>
            public const string CircuitGUID = "CircuitGUID";
            public const string Alternate_Name = "Alternate_Name";
            public const string Description = "Description";
        }
    }
}
