/*
 * Names the FrameworkFieldCustomName table and its two columns, StandardFieldName and
 * CustomFieldName; StandardFieldName is also a column in each FrameworkDisplay table.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FrameworkFieldCustomName
    {
        public const string TableName = @"FrameworkFieldCustomName";
        public static readonly string[] Fields = new string[] { "StandardFieldName", "CustomFieldName" };

        public static class Field
        {
            public const string StandardFieldName = @"StandardFieldName";
            public const string CustomFieldName = @"CustomFieldName";

        }
    }
}
