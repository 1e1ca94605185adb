/*
 * Names the MultipleAppearanceListings table, whose name is plural unlike the class, and its ten
 * columns, kept in Fields and in Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class MultipleAppearanceListing
    {
        public const string TableName = "MultipleAppearanceListings";

        public static readonly string[] Fields = new string[] { "GUID", "SiteGUID", "SwitchGUID", "DirectoryLineGUID", "Primary_Number", "Port_Name", "Button_Number", "Button_Type", "Directory_Number", "Is_Primary_Appearance" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string DirectoryLineGUID = "DirectoryLineGUID";
            /// <summary>
            /// Primary_Number and Directory_Number are separate columns, and Is_Primary_Appearance
            /// differs from the Is_Primary name in CALTETIXPhoneImportView.
            /// </summary>
            public const string Primary_Number = "Primary_Number";
            public const string Port_Name = "Port_Name";
            /// <summary>
            /// Button_Number matches the name used in CALTETIXPhoneImportView and
            /// MultilineHuntGroupManagment.
            /// </summary>
            public const string Button_Number = "Button_Number";
            public const string Button_Type = "Button_Type";
            public const string Directory_Number = "Directory_Number";
            public const string Is_Primary_Appearance = "Is_Primary_Appearance";
        }
    }
}
