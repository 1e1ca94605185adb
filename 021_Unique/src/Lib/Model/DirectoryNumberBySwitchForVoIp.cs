/*
 * Names the DirectoryNumberBySwitchForVoIp table and its twelve columns; Field declares each name,
 * spelled as its identifier, and Fields lists them in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberBySwitchForVoIp
        {
            public const string TableName = "DirectoryNumberBySwitchForVoIp";

            /// <summary>
            /// Matches DirectoryNumberBySwitch with Assigned_Switch inserted after
            /// Originating_Type, so Date_Last_Deleted, Months_Before_Reuse, SwitchGUID and Status
            /// each sit one place later.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Port_Number
                , Field.DirectoryLineGUID
                , Field.Originating_Type
                , Field.Assigned_Switch
                , Field.Date_Last_Deleted
                , Field.Months_Before_Reuse
                , Field.SwitchGUID
                , Field.Status
            };

            public static class Field
            {
                /// <summary>
                /// No SiteGUID here; the site-level variant is
                /// DirectoryNumberBySwitchAndSiteForVoIp.
                /// </summary>
                public const string GUID = "GUID";
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Directory_Number = "Directory_Number";
                public const string Number_Type = "Number_Type";
                public const string Port_Number = "Port_Number";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                public const string Originating_Type = "Originating_Type";
                public const string Assigned_Switch = "Assigned_Switch";
                public const string Date_Last_Deleted = "Date_Last_Deleted";
                public const string Months_Before_Reuse = "Months_Before_Reuse";
                /// <summary>
                /// SwitchGUID sits near the end of the list, after the reuse columns, as in
                /// DirectoryNumberBySwitch.
                /// </summary>
                public const string SwitchGUID = "SwitchGUID";
                public const string Status = "Status";
            }
        }
    }
}
