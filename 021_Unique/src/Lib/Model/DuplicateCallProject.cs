/*
 * Names the DuplicateCallProject table and its two columns, GUID and Project_Start_Date, listed in
 * Fields in that order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DuplicateCallProject
        {
            public const string TableName = "DuplicateCallProject";

            public static readonly string[] Fields = {
                  Field.GUID
                , Field.Project_Start_Date
            };

            public static class Field
            {
                /// <summary>
                /// DuplicateCall has a column named projectGUID.
                /// </summary>
                public const string GUID = "GUID";
                public const string Project_Start_Date = "Project_Start_Date";
            }
        }
    }
}
