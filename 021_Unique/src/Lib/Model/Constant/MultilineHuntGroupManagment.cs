/*
 * Names the MultilineHuntGroupManagment table, whose name matches the class name letter for
 * letter, and its 14 columns, listed in Fields and again as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class MultilineHuntGroupManagment
    {
        public const string TableName = "MultilineHuntGroupManagment";

        public static readonly string[] Fields = new string[] { "GUID", "Hunt_Group_Name", "Position", "Number", "Port_Number", "Button_Number", "Set_Device", "SiteGUID", "Site", "SwitchGUID", "Switch", "Manufacturer", "Device_Type", "SwitchType" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Hunt_Group_Name = "Hunt_Group_Name";
            /// <summary>
            /// Position is also a column name in CALTETIXConfigFileDataEntry, kept there as a
            /// separate copy.
            /// </summary>
            public const string Position = "Position";
            public const string Number = "Number";
            public const string Port_Number = "Port_Number";
            public const string Button_Number = "Button_Number";
            public const string Set_Device = "Set_Device";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string SwitchGUID = "SwitchGUID";
            public const string Switch = "Switch";
            public const string Manufacturer = "Manufacturer";
            public const string Device_Type = "Device_Type";
            /// <summary>
            /// SwitchType has no underscore, unlike Device_Type, and sits beside Switch and
            /// SwitchGUID as a third switch column.
            /// </summary>
            public const string SwitchType = "SwitchType";
        }
    }
}
