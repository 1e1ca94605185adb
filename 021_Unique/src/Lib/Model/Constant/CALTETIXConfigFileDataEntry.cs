/*
 * Names the CALTETIXConfigFileDataEntry table and its 16 columns. The Fields array and the nested
 * Field constants list the same names in the same order, and a new column must be added to both.
 * Only CALTETIXConfigFileGUID starts with CALTETIX; every other column name here has no such
 * prefix.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Each entry carries a CALTETIXConfigFileGUID column and its own Position column.
    /// </summary>
    public static class CALTETIXConfigFileDataEntry
    {
        public const string TableName = "CALTETIXConfigFileDataEntry";

        /// <summary>
        /// Five columns start with Comparison_, but Comparison_No_Match_Value_Text at index 7 is
        /// split from the other four at indexes 10 to 13 by Value_Data_Source and Key_Data_Source.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXConfigFileGUID", "Position", "Key_Type", "Element", "Attribute", "Value_Text", "Comparison_No_Match_Value_Text", "Value_Data_Source", "Key_Data_Source", "Comparison_Include_Option", "Comparison_Data_Source", "Comparison_Value", "Comparison_Search_Type", "Group_with_Next_Entry", "Sync_from_File_to_cairs_system" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIXConfigFileGUID = "CALTETIXConfigFileGUID";
            public const string Position = "Position";
            public const string Key_Type = "Key_Type";
            public const string Element = "Element";
            public const string Attribute = "Attribute";
            public const string Value_Text = "Value_Text";
            public const string Comparison_No_Match_Value_Text = "Comparison_No_Match_Value_Text";
            public const string Value_Data_Source = "Value_Data_Source";
            public const string Key_Data_Source = "Key_Data_Source";
            public const string Comparison_Include_Option = "Comparison_Include_Option";
            public const string Comparison_Data_Source = "Comparison_Data_Source";
            public const string Comparison_Value = "Comparison_Value";
            public const string Comparison_Search_Type = "Comparison_Search_Type";
            /// <summary>
            /// Group_with_Next_Entry spells "with" in lower case.
            /// </summary>
            public const string Group_with_Next_Entry = "Group_with_Next_Entry";
            /// <summary>
            /// Here "system" is lower-case, while CALTETIXStationActiveConfigFile spells its similar
            /// column with "System". Copy each name from its own constant.
            /// </summary>
            public const string Sync_from_File_to_cairs_system = "Sync_from_File_to_cairs_system";
        }
    }
}
