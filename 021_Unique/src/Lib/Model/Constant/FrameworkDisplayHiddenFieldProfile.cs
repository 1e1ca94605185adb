/*
 * Names the FrameworkDisplayHiddenFieldProfile table and its three columns; it has no GUID column,
 * and FrameworkDisplayReadOnlyFieldProfile uses the same three names.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FrameworkDisplayHiddenFieldProfile
    {
        public const string TableName = @"FrameworkDisplayHiddenFieldProfile";
        public static readonly string[] Fields = new string[] { "DisplayKey", "StandardFieldName", "ProfileGUID" };

        public static class Field
        {
            public const string DisplayKey = @"DisplayKey";
            public const string StandardFieldName = @"StandardFieldName";
            public const string ProfileGUID = @"ProfileGUID";

        }
    }
}
