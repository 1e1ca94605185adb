/*
 * Names the DirectoryNumberBySwitch table and its eleven columns; Field holds each column name as
 * a constant spelled like its identifier, and Fields lists them in the same order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberBySwitch
        {
            public const string TableName = "DirectoryNumberBySwitch";

            /// <summary>
            /// SwitchGUID and Status come last here, after Months_Before_Reuse, while
            /// DirectoryNumberBySwitchAndSite places them earlier; code reading by position has to
            /// follow this list's own order.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Port_Number
                , Field.DirectoryLineGUID
                , Field.Originating_Type
                , Field.Date_Last_Deleted
                , Field.Months_Before_Reuse
                , Field.SwitchGUID
                , Field.Status
            };

            public static class Field
            {
                /// <summary>
                /// There is no SiteGUID; DirectoryNumberBySwitchAndSite adds it.
                /// </summary>
                public const string GUID = "GUID";
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Directory_Number = "Directory_Number";
                public const string Number_Type = "Number_Type";
                public const string Port_Number = "Port_Number";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                public const string Originating_Type = "Originating_Type";
                public const string Date_Last_Deleted = "Date_Last_Deleted";
                public const string Months_Before_Reuse = "Months_Before_Reuse";
                public const string SwitchGUID = "SwitchGUID";
                public const string Status = "Status";
            }
        }
    }
}
