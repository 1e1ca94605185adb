/*
 * Names the FrameworkDisplayHiddenFieldUser table and its three columns; the third is UserGUID
 * where the Profile variant has ProfileGUID, and there is no GUID column.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FrameworkDisplayHiddenFieldUser
    {
        public const string TableName = @"FrameworkDisplayHiddenFieldUser";
        public static readonly string[] Fields = new string[] { "DisplayKey", "StandardFieldName", "UserGUID" };

        public static class Field
        {
            public const string DisplayKey = @"DisplayKey";
            public const string StandardFieldName = @"StandardFieldName";
            public const string UserGUID = @"UserGUID";

        }
    }
}
