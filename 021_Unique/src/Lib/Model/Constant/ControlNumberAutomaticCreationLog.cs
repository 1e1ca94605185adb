/*
 * Holds the ControlNumberAutomaticCreationLog name and its four field names as constants, plus a
 * Fields array that repeats them in the order Field declares them.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ControlNumberAutomaticCreationLog
    {
        public const string TableName = "ControlNumberAutomaticCreationLog";

        /// <summary>
        /// Adding a constant to Field does not add it here, so both lists must be edited together.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Process_Start_Date
            ,Field.Total_Created
            ,Field.Total_Expired
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Process_Start_Date = "Process_Start_Date";
            public const string Total_Created = "Total_Created";
            public const string Total_Expired = "Total_Expired";
        }
        
    }
}
