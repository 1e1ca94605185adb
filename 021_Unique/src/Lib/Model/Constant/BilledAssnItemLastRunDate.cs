/*
 * Holds the name of the BilledAssignmentItemLastRunDate table, which is spelled out unlike the
 * class name, plus its two columns, GUID and Last_Run_Date, which Fields lists.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssnItemLastRunDate
    {
        public const string TableName = "BilledAssignmentItemLastRunDate";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Last_Run_Date = "Last_Run_Date";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Last_Run_Date,
        };
    }
}
