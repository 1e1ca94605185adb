/*
 * Holds the PrimaryBtnNumberOnConfSet table name and its five column names, as the ordered Fields
 * array and as matching consts in Field.
 */
namespace Unique.Lib.Model.Constant {
    public static class PrimaryBtnNumberOnConfSet {
        public const string TableName = "PrimaryBtnNumberOnConfSet";

        /// <summary>
        /// Unlike most classes here, no column is named GUID. SetGUID leads the list, followed by
        /// four button columns.
        /// </summary>
        public static readonly string[] Fields = {
            "SetGUID", "Possible_Button_Number", "Primary_Number_Button", "Button_Number", "Button_Channel"
        };

        public static class Field {
            public const string SetGUID = "SetGUID";
            public const string Possible_Button_Number = "Possible_Button_Number";
            public const string Primary_Number_Button = "Primary_Number_Button";
            public const string Button_Number = "Button_Number";
            public const string Button_Channel = "Button_Channel";
        }
    }
}
