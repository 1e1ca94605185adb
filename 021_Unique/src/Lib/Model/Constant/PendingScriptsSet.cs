/*
 * Names the PendingScriptsSets table, plural unlike the class name, and its fourteen columns. GUID
 * references (SiteGUID, OrganizationGUID, SwitchGUID) sit beside readable names for the same
 * things (Site, Organization_Name, Switch_Name). Location columns run from Building_Name through
 * Port_Name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PendingScriptsSet
    {
        public const string TableName = "PendingScriptsSets";
        /// <summary>
        /// The array runs from GUID to Organization_Name, and Field below holds the same fourteen
        /// strings in the same order.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "SiteGUID",
            "OrganizationGUID",
            "Building_Name",
            "Directory_Building_Name",
            "Floor",
            "Room",
            "Jack",
            "Primary_Number",
            "Port_Name",
            "SwitchGUID",
            "Site",
            "Switch_Name",
            "Organization_Name",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Building_Name = "Building_Name";
            /// <summary>
            /// Directory_Building_Name is a column separate from Building_Name, so each needs its
            /// own constant.
            /// </summary>
            public const string Directory_Building_Name = "Directory_Building_Name";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
            public const string Primary_Number = "Primary_Number";
            public const string Port_Name = "Port_Name";
            /// <summary>
            /// SwitchGUID and Switch_Name are both listed, the reference and the readable name of
            /// the switch.
            /// </summary>
            public const string SwitchGUID = "SwitchGUID";
            public const string Site = "Site";
            public const string Switch_Name = "Switch_Name";
            public const string Organization_Name = "Organization_Name";
        }
    }
}
