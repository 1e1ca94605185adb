/*
 * Names the DisplayCustomization table and its eight columns as constants, with Fields listing
 * them in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DisplayCustomization
        {
            public const string TableName = "DisplayCustomization";

            /// <summary>
            /// DisplayKey comes first and there is no GUID column, unlike most tables in this
            /// namespace.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.DisplayKey
                , Field.Table_Name
                , Field.Field_Name
                , Field.Read_Only
                , Field.Visible
                , Field.Position
                , Field.Column_Width
                , Field.Hidden_In_Search
            };

            public static class Field
            {
                public const string DisplayKey = "DisplayKey";
                /// <summary>
                /// Table_Name is a column of this table, distinct from the TableName constant
                /// above, which holds the table's own name.
                /// </summary>
                public const string Table_Name = "Table_Name";
                public const string Field_Name = "Field_Name";
                public const string Read_Only = "Read_Only";
                public const string Visible = "Visible";
                public const string Position = "Position";
                public const string Column_Width = "Column_Width";
                public const string Hidden_In_Search = "Hidden_In_Search";
            }
        }
    }
}
