/*
 * Names the IntercomGroup table and its four columns. Each name is held both in Fields, in column
 * order, and as a constant in Field, so callers can avoid repeating the string literals.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class IntercomGroup
            {
                public static readonly string[] Fields = { "GUID", "SwitchGUID", "Intercom_Name", "Description" };
                public const string TableName = "IntercomGroup";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string SwitchGUID = "SwitchGUID";
                    public const string Intercom_Name = "Intercom_Name";
                    public const string Description = "Description";

                }
            }
        }
    }
}
