/*
 * Names the FormLayoutShared table and its five columns as string constants.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FormLayoutShared
    {
        public const string TableName = @"FormLayoutShared";
        /// <summary>
        /// FormLayoutAdmin's four names plus Layout_Name, which sits third, so positions after
        /// FormLayoutKey are one higher than in FormLayoutAdmin.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "FormLayoutKey", "Layout_Name", "Version", "Data" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string FormLayoutKey = @"FormLayoutKey";
            public const string Layout_Name = @"Layout_Name";
            public const string Version = @"Version";
            public const string Data = @"Data";

        }
    }
}
