/*
 * Names the MinAndMaxBtnNumberPerSetPerSwitch source and its four columns, GUID, SwitchGUID,
 * MinBtnNumber and MaxBtnNumber, in column order in Fields and as constants in Field.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MinAndMaxBtnNumberPerSetPerSwitch
            {
                public static readonly string[] Fields = { "GUID", "SwitchGUID", "MinBtnNumber", "MaxBtnNumber" };
                public const string TableName = "MinAndMaxBtnNumberPerSetPerSwitch";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string SwitchGUID = "SwitchGUID";
                    /// <summary>
                    /// MinBtnNumber and MaxBtnNumber use the short Btn spelling, unlike the
                    /// Button_Number columns in other classes.
                    /// </summary>
                    public const string MinBtnNumber = "MinBtnNumber";
                    public const string MaxBtnNumber = "MaxBtnNumber";

                }
            }
        }
    }
}
