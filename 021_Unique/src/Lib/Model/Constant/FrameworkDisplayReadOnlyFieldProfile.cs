/*
 * Names the FrameworkDisplayReadOnlyFieldProfile table and its three columns, the same names in
 * the same order as FrameworkDisplayHiddenFieldProfile; only TableName differs.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FrameworkDisplayReadOnlyFieldProfile
    {
        public const string TableName = @"FrameworkDisplayReadOnlyFieldProfile";
        public static readonly string[] Fields = new string[] { "DisplayKey", "StandardFieldName", "ProfileGUID" };

        public static class Field
        {
            public const string DisplayKey = @"DisplayKey";
            public const string StandardFieldName = @"StandardFieldName";
            public const string ProfileGUID = @"ProfileGUID";

        }
    }
}
