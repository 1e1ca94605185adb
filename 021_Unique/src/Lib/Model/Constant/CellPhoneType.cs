/*
 * Names the CellPhoneType table and its two fields, GUID and Cell_Phone_Type, as an array and as
 * constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CellPhoneType
    {
        public const string TableName = "CellPhoneType";

        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "Cell_Phone_Type"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Cell_Phone_Type = "Cell_Phone_Type";
        }
    }
}
