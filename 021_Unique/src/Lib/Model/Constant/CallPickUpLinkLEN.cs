/*
 * Names the CallPickUpLinkLEN columns, kept in the same order in Fields and in the Field
 * constants. It shares Call_Pickup_Name and SwitchGUID with CallPickUpGroup and adds
 * Lowest_Link_LEN.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallPickUpLinkLEN
    {
        public const string TableName = "CallPickUpLinkLEN";
        public readonly static string[] Fields = new string[] {
             "GUID", "Call_Pickup_Name", "Lowest_Link_LEN", "SwitchGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Call_Pickup_Name = "Call_Pickup_Name";
            public const string Lowest_Link_LEN = "Lowest_Link_LEN";
            public const string SwitchGUID = "SwitchGUID";
        }
    }
}
