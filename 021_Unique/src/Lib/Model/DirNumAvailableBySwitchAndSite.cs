/*
 * Names one database table and its columns as strings: TableName gives the table, Field gives one
 * constant per column, and Fields strings those constants together in a fixed order. The values
 * are const, so they are copied into any assembly that uses them at compile time, and a changed
 * spelling needs those assemblies rebuilt.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirNumAvailableBySwitchAndSite
        {
            /// <summary>
            /// Same text as the class name; the twelve columns and their order match
            /// DirectoryNumberBySwitchAndSite exactly, and only the table differs.
            /// </summary>
            public const string TableName = "DirNumAvailableBySwitchAndSite";

            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Port_Number
                , Field.SwitchGUID
                , Field.DirectoryLineGUID
                , Field.Originating_Type
                , Field.Status
                , Field.SiteGUID
                , Field.Date_Last_Deleted
                , Field.Months_Before_Reuse
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Directory_Number = "Directory_Number";
                public const string Number_Type = "Number_Type";
                public const string Port_Number = "Port_Number";
                public const string SwitchGUID = "SwitchGUID";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                public const string Originating_Type = "Originating_Type";
                public const string Status = "Status";
                public const string SiteGUID = "SiteGUID";
                public const string Date_Last_Deleted = "Date_Last_Deleted";
                public const string Months_Before_Reuse = "Months_Before_Reuse";
            }
        }
    }
}
