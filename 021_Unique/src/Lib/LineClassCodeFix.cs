/*
 * Names the LineClassCodeFix table and its six columns, as the ordered Fields array and as Field
 * constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LineClassCodeFix
            {
                /// <summary>
                /// The order matches the Field constants: GUID, SwitchGUID, ClassOfServiceGUID,
                /// ClassOfRestrictionGUID, Directory_Number and Button_Number. So Fields[4] is
                /// Directory_Number and Fields[5] is Button_Number.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "SwitchGUID", "ClassOfServiceGUID", "ClassOfRestrictionGUID", "Directory_Number", "Button_Number" };
                public const string TableName = "LineClassCodeFix";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string SwitchGUID = "SwitchGUID";
                    public const string ClassOfServiceGUID = "ClassOfServiceGUID";
                    public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
                    public const string Directory_Number = "Directory_Number";
                    public const string Button_Number = "Button_Number";

                }
            }
        }
    }
}
