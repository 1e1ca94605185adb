/*
 * Names the FieldCustomization table and its 15 columns as string constants, with Fields and Field
 * in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FieldCustomization
    {
        public const string TableName = @"FieldCustomization";
        public static readonly string[] Fields = new string[] { "GUID", "Original_Field_Name", "Table_Name", "Custom_Field_Name", "Mask", "Minimum_Length", "Maximum_Length", "Data_Type", "Is_Drop_Down", "Is_Currency", "Required_By_Admin", "Required_By_System", "Custom_Field_Help", "Visible_In_SP", "VersionStamp" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Original_Field_Name = @"Original_Field_Name";
            /// <summary>
            /// Field.Table_Name holds the string Table_Name, a column name; the class-level
            /// TableName holds the name of this table.
            /// </summary>
            public const string Table_Name = @"Table_Name";
            public const string Custom_Field_Name = @"Custom_Field_Name";
            public const string Mask = @"Mask";
            /// <summary>
            /// Minimum_Length and Maximum_Length are only names here; no bound between them is
            /// enforced in this class.
            /// </summary>
            public const string Minimum_Length = @"Minimum_Length";
            public const string Maximum_Length = @"Maximum_Length";
            public const string Data_Type = @"Data_Type";
            public const string Is_Drop_Down = @"Is_Drop_Down";
            public const string Is_Currency = @"Is_Currency";
            public const string Required_By_Admin = @"Required_By_Admin";
            public const string Required_By_System = @"Required_By_System";
            public const string Custom_Field_Help = @"Custom_Field_Help";
            public const string Visible_In_SP = @"Visible_In_SP";
            public const string VersionStamp = @"VersionStamp";

        }
    }
}
