/*
 * Names the FormLayoutAdmin table and its four columns, GUID, FormLayoutKey, Version and Data;
 * FormLayoutShared has the same four plus Layout_Name.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FormLayoutAdmin
    {
        public const string TableName = @"FormLayoutAdmin";
        public static readonly string[] Fields = new string[] { "GUID", "FormLayoutKey", "Version", "Data" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string FormLayoutKey = @"FormLayoutKey";
            public const string Version = @"Version";
            public const string Data = @"Data";

        }
    }
}
