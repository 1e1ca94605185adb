/*
 * Names the 11 columns of CallPickupGroupMemberDetail in column order, both as the Fields array
 * and as single constants. Each row combines a pick-up group member's directory number, button,
 * port and CPU_Options with the group, site and switch names and references.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Spelled CallPickupGroupMemberDetail with a lowercase u, unlike CallPickUpGroupMember, and
    /// the table name repeats that spelling.
    /// </summary>
    public static class CallPickupGroupMemberDetail
    {
        public const string TableName = "CallPickupGroupMemberDetail";
        public readonly static string[] Fields = new string[] {
             "GUID", "Call_Pickup_Name", "Call_Pickup_Description", "Directory_Number", "Button_Number", "Port_Name", "CPU_Options", "Site", "Switch_Name", "SiteGUID", "SwitchGUID"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Call_Pickup_Name = "Call_Pickup_Name";
            public const string Call_Pickup_Description = "Call_Pickup_Description";
            public const string Directory_Number = "Directory_Number";
            public const string Button_Number = "Button_Number";
            public const string Port_Name = "Port_Name";
            public const string CPU_Options = "CPU_Options";
            /// <summary>
            /// Site and Switch_Name sit beside SiteGUID and SwitchGUID, so site and switch each
            /// have both a name column and a GUID column.
            /// </summary>
            public const string Site = "Site";
            public const string Switch_Name = "Switch_Name";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
        }
    }
}
