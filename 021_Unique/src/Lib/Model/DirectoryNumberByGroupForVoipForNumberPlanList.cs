/*
 * Names a table and its eight columns; Field holds each as a constant spelled like its identifier,
 * and Fields lists them in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberByGroupForVoipForNumberPlanList
        {
            public const string TableName = "DirectoryNumberByGroupForVoipForNumberPlanList";

            /// <summary>
            /// Status comes second, straight after GUID, and there is no NumberPlanGUID or
            /// SwitchGUID; the only column named for a switch is Assigned_Switch.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.Status
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Port_Number
                , Field.Assigned_Switch
                , Field.Date_Last_Deleted
                , Field.Months_Before_Reuse
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string Status = "Status";
                public const string Directory_Number = "Directory_Number";
                public const string Number_Type = "Number_Type";
                public const string Port_Number = "Port_Number";
                public const string Assigned_Switch = "Assigned_Switch";
                /// <summary>
                /// Date_Last_Deleted and Months_Before_Reuse are the last two columns, as in
                /// DirectoryNumberBySwitchAndSite.
                /// </summary>
                public const string Date_Last_Deleted = "Date_Last_Deleted";
                public const string Months_Before_Reuse = "Months_Before_Reuse";
            }
        }
    }
}
