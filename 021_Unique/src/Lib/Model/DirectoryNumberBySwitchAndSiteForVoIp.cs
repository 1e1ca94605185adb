/*
 * Names the DirectoryNumberBySwitchAndSiteForVoIp table and its thirteen columns, with Field
 * holding each name and Fields listing them in declaration order. Each constant's value is spelled
 * exactly like its identifier.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberBySwitchAndSiteForVoIp
        {
            public const string TableName = "DirectoryNumberBySwitchAndSiteForVoIp";

            /// <summary>
            /// Identical to DirectoryNumberBySwitchAndSite except that Assigned_Switch is inserted
            /// after Originating_Type, which shifts Status and every later column one place.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Port_Number
                , Field.SwitchGUID
                , Field.DirectoryLineGUID
                , Field.Originating_Type
                , Field.Assigned_Switch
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
                /// <summary>
                /// SwitchGUID and Assigned_Switch are two separate columns with separate constants.
                /// </summary>
                public const string SwitchGUID = "SwitchGUID";
                public const string DirectoryLineGUID = "DirectoryLineGUID";
                public const string Originating_Type = "Originating_Type";
                /// <summary>
                /// Assigned_Switch also appears in DirectoryNumberBySwitchForVoIp and
                /// DirectoryNumberByGroupForVoipForNumberPlanList.
                /// </summary>
                public const string Assigned_Switch = "Assigned_Switch";
                public const string Status = "Status";
                public const string SiteGUID = "SiteGUID";
                public const string Date_Last_Deleted = "Date_Last_Deleted";
                public const string Months_Before_Reuse = "Months_Before_Reuse";
            }
        }
    }
}
