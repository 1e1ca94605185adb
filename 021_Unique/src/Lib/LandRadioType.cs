/*
 * Names the LandRadioType table and its two columns, GUID and Radio_Type, as an ordered array and
 * as constants. Radio_Type matches the column of the same name in LandRadioSimpleList.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LandRadioType
            {
                public static readonly string[] Fields = { "GUID", "Radio_Type" };
                public const string TableName = "LandRadioType";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Radio_Type = "Radio_Type";

                }
            }
        }
    }
}
