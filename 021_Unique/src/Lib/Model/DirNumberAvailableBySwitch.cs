/*
 * Names a table and its six columns; Field holds each column as a constant and Fields lists them
 * in order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirNumberAvailableBySwitch
        {
            /// <summary>
            /// Spelled with Directory in full, unlike the class name.
            /// </summary>
            public const string TableName = "DirectoryNumberAvailableBySwitch";

            /// <summary>
            /// Date_Last_Deleted precedes SwitchGUID here, the reverse of DirectoryNumberAvailable,
            /// which has the same six columns.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Date_Last_Deleted
                , Field.SwitchGUID
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Directory_Number = "Directory_Number";
                public const string Number_Type = "Number_Type";
                public const string Date_Last_Deleted = "Date_Last_Deleted";
                public const string SwitchGUID = "SwitchGUID";
            }
        }
    }
}
