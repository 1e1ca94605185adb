/*
 * Names the FrameworkDisplayHiddenFieldSystem table and its two columns, DisplayKey and
 * StandardFieldName; unlike the Profile and User variants it has no third column.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FrameworkDisplayHiddenFieldSystem
    {
        public const string TableName = @"FrameworkDisplayHiddenFieldSystem";
        public static readonly string[] Fields = new string[] { "DisplayKey", "StandardFieldName" };

        public static class Field
        {
            public const string DisplayKey = @"DisplayKey";
            public const string StandardFieldName = @"StandardFieldName";

        }
    }
}
