/*
 * Names the DirectoryNumberAvailable table and its six columns, with Fields listing the Field
 * constants in declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirectoryNumberAvailable
        {
            /// <summary>
            /// Same text as the class name, unlike DirNumberAvailableBySwitch, whose table name is
            /// longer than its class name.
            /// </summary>
            public const string TableName = "DirectoryNumberAvailable";

            /// <summary>
            /// Ends with SwitchGUID and then Date_Last_Deleted, the reverse of
            /// DirNumberAvailableBySwitch.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.SwitchGUID
                , Field.Date_Last_Deleted
            };

            public static class Field
            {
                public const string GUID = "GUID";
                public const string NumberPlanGUID = "NumberPlanGUID";
                public const string Directory_Number = "Directory_Number";
                public const string Number_Type = "Number_Type";
                public const string SwitchGUID = "SwitchGUID";
                public const string Date_Last_Deleted = "Date_Last_Deleted";
            }
        }
    }
}
