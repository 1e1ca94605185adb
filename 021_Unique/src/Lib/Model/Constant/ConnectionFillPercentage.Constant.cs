/*
 * Names three related tables and their columns as string constants, each value being its own
 * identifier. ConnectionFillPercentage lists the columns of the other two together:
 * ConnectionGUID, Status and Total_Paths_In_Group from the _Group table, and Combined_Total from
 * the _Total table. It also adds Percentage_In_Group, which neither of them has. ConnectionGUID is
 * the only column all three share.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ConnectionFillPercentage
    {
        public const string TableName = "ConnectionFillPercentage";

        public static class Field
        {
            public const string ConnectionGUID = "ConnectionGUID";
            public const string Status = "Status";
            public const string Total_Paths_In_Group = "Total_Paths_In_Group";
            public const string Combined_Total = "Combined_Total";
            public const string Percentage_In_Group = "Percentage_In_Group";
        }

        /// <summary>
        /// As in the other classes, Fields repeats the Field constants in declaration order;
        /// readonly fixes the array reference, not its five elements.
        /// </summary>
        public static readonly string[] Fields = new string[]{
            Field.ConnectionGUID,
            Field.Status,
            Field.Total_Paths_In_Group,
            Field.Combined_Total,
            Field.Percentage_In_Group
        };
    }

    public static class ConnectionFillPercentage_Group
    {
        public const string TableName = "ConnectionFillPercentage_Group";

        public static class Field
        {
            public const string ConnectionGUID = "ConnectionGUID";
            public const string Status = "Status";
            public const string Total_Paths_In_Group = "Total_Paths_In_Group";
        }

        public static readonly string[] Fields = new string[]{
            Field.ConnectionGUID,
            Field.Status,
            Field.Total_Paths_In_Group
        };
    }

    public static class ConnectionFillPercentage_Total
    {
        public const string TableName = "ConnectionFillPercentage_Total";

        public static class Field
        {
            public const string ConnectionGUID = "ConnectionGUID";
            public const string Combined_Total = "Combined_Total";
        }

        public static readonly string[] Fields = new string[]{
            Field.ConnectionGUID,
            Field.Combined_Total
        };
    }
}
