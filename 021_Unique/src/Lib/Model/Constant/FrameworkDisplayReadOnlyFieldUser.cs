/*
 * Names the FrameworkDisplayReadOnlyFieldUser table and its three columns, matching
 * FrameworkDisplayHiddenFieldUser name for name and in order; only TableName differs.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FrameworkDisplayReadOnlyFieldUser
    {
        public const string TableName = @"FrameworkDisplayReadOnlyFieldUser";
        public static readonly string[] Fields = new string[] { "DisplayKey", "StandardFieldName", "UserGUID" };

        public static class Field
        {
            public const string DisplayKey = @"DisplayKey";
            public const string StandardFieldName = @"StandardFieldName";
            public const string UserGUID = @"UserGUID";

        }
    }
}
