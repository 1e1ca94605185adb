/*
 * Names the CallPickUpGroup table and its four columns, in column order in Fields and as single
 * constants. SwitchGUID holds each group's switch reference.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallPickUpGroup
    {
        public const string TableName = "CallPickUpGroup";
        public readonly static string[] Fields = new string[] {
             "GUID", "SwitchGUID", "Call_Pickup_Name", "Description"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Call_Pickup_Name = "Call_Pickup_Name";
            public const string Description = "Description";
        }
    }
}
