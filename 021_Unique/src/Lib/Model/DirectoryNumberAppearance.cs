/*
 * Names the DirectoryNumberAppearances table and its eleven columns, with Field holding each
 * column as a constant and Fields listing them in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberAppearance
        {
            /// <summary>
            /// Plural, unlike the class name, so a lookup built from the class name would not find
            /// this table.
            /// </summary>
            public const string TableName = "DirectoryNumberAppearances";

            public static readonly string[] Fields = {
                  Field.GUID
                , Field.SiteGUID
                , Field.SwitchGUID
                , Field.DirectoryLineGUID
                , Field.Primary_Number
                , Field.Port
                , Field.Button_Number
                , Field.Button_Type
                , Field.Directory_Number
                , Field.NumberPlanListingGUID
                , Field.Is_Primary_Appearance
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string SiteGUID = "SiteGUID";
                public const string SwitchGUID = "SwitchGUID";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                /// <summary>
                /// Primary_Number and Is_Primary_Appearance are two distinct columns; Fields puts
                /// the first fifth and the second last.
                /// </summary>
                public const string Primary_Number = "Primary_Number";
                /// <summary>
                /// Port here, where the directory number classes use Port_Number.
                /// </summary>
                public const string Port = "Port";
                public const string Button_Number = "Button_Number";
                public const string Button_Type = "Button_Type";
                public const string Directory_Number = "Directory_Number";
                public const string NumberPlanListingGUID = "NumberPlanListingGUID";
                public const string Is_Primary_Appearance = "Is_Primary_Appearance";
            }
        }
    }
}
