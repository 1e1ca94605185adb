/*
 * Names the seven columns of CallPickupGroupWithSiteAndSwitch, in the same order in Fields and in
 * the Field constants. These are the four CallPickUpGroup columns, with SwitchGUID moved to the
 * end, plus Switch_Name, Site and SiteGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallPickupGroupWithSiteAndSwitch
    {
        public const string TableName = "CallPickupGroupWithSiteAndSwitch";
        public readonly static string[] Fields = new string[] {
             "GUID", "Switch_Name", "Call_Pickup_Name", "Description", "Site", "SiteGUID", "SwitchGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Switch_Name = "Switch_Name";
            public const string Call_Pickup_Name = "Call_Pickup_Name";
            public const string Description = "Description";
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
        }
    }
}
