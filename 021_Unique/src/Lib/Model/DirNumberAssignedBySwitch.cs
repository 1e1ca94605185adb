/*
 * Lists the seven columns of the table named by TableName as constants in Field and, in that same
 * order, in Fields.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DirNumberAssignedBySwitch
        {
            /// <summary>
            /// The table name spells out Directory where the class name shortens it to Dir, so a
            /// name built from the class name would not match this table.
            /// </summary>
            public const string TableName = "DirectoryNumberAssignedBySwitch";

            /// <summary>
            /// Ordered like the Field declarations, one entry per constant.
            /// </summary>
            public static readonly string[] Fields = {
                  Field.GUID
                , Field.NumberPlanGUID
                , Field.Directory_Number
                , Field.Number_Type
                , Field.Port_Number
                , Field.SwitchGUID
                , Field.DirectoryLineGUID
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
            }
        }
    }
}
