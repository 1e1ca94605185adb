/*
 * Names the BilledHistoryCombinedCostByExtensionSummary table and its nine columns, which Fields
 * repeats in declaration order. It shares its first three column names with the Detail table of
 * the same base name. Each of its six charge columns adds a Total_ prefix and a plural Charges,
 * for example Total_Mission_Funded_Call_Charges against Mission_Funded_Call_Charge.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryCombinedCostByExtensionSummary
    {
        public const string TableName = "BilledHistoryCombinedCostByExtensionSummary";

        public static class Field
        {
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Organization = "Organization";
            public const string Total_One_Time_Charges = "Total_One_Time_Charges";
            public const string Total_Recurring_Charges = "Total_Recurring_Charges";
            public const string Total_Call_Charges = "Total_Call_Charges";
            public const string Total_Mission_Funded_One_Time_Charges = "Total_Mission_Funded_One_Time_Charges";
            public const string Total_Mission_Funded_Recurring_Charges = "Total_Mission_Funded_Recurring_Charges";
            public const string Total_Mission_Funded_Call_Charges = "Total_Mission_Funded_Call_Charges";
        }

        /// <summary>
        /// Fields holds the same nine strings as the constants in Field, so the two stay in step
        /// only if they are edited together.
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.BilledHistoryGUID,
            Field.Item_Number_or_Name,
            Field.Organization,
            Field.Total_One_Time_Charges,
            Field.Total_Recurring_Charges,
            Field.Total_Call_Charges,
            Field.Total_Mission_Funded_One_Time_Charges,
            Field.Total_Mission_Funded_Recurring_Charges,
            Field.Total_Mission_Funded_Call_Charges,
        };
    }
}
