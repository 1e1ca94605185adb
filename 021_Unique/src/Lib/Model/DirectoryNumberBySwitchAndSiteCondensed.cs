/*
 * Names the DirectoryNumberBySwitchAndSiteCondensed table and its six columns, listed in Fields in
 * declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberBySwitchAndSiteCondensed
        {
            public const string TableName = "DirectoryNumberBySwitchAndSiteCondensed";

            /// <summary>
            /// Number_Type precedes Directory_Number here, the reverse of every other list in this
            /// namespace that has both; the port, line, status and date columns of
            /// DirectoryNumberBySwitchAndSite are left out.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Number_Type
                , Field.Directory_Number
                , Field.SwitchGUID
                , Field.SiteGUID
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Number_Type = "Number_Type";
                public const string Directory_Number = "Directory_Number";
                public const string SwitchGUID = "SwitchGUID";
                public const string SiteGUID = "SiteGUID";
            }
        }
    }
}
