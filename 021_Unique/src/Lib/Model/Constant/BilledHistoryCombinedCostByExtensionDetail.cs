/*
 * Names the BilledHistoryCombinedCostByExtensionDetail table and its nine columns, which Fields
 * lists again in the same order. The charge columns pair each of the one-time, recurring and call
 * charges with a mission-funded counterpart, and they write One_Time with an underscore.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryCombinedCostByExtensionDetail
    {
        public const string TableName = "BilledHistoryCombinedCostByExtensionDetail";

        public static class Field
        {
            /// <summary>
            /// BilledHistoryGUID is the first column, and no column named GUID is declared here,
            /// unlike BilledHistoryOneTimeByExtension.
            /// </summary>
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Organization = "Organization";
            public const string One_Time_Charge = "One_Time_Charge";
            public const string Recurring_Charge = "Recurring_Charge";
            public const string Call_Charge = "Call_Charge";
            public const string Mission_Funded_One_Time_Charge = "Mission_Funded_One_Time_Charge";
            public const string Mission_Funded_Recurring_Charge = "Mission_Funded_Recurring_Charge";
            public const string Mission_Funded_Call_Charge = "Mission_Funded_Call_Charge";
        }

        public static readonly string[] Fields =
        {
            Field.BilledHistoryGUID,
            Field.Item_Number_or_Name,
            Field.Organization,
            Field.One_Time_Charge,
            Field.Recurring_Charge,
            Field.Call_Charge,
            Field.Mission_Funded_One_Time_Charge,
            Field.Mission_Funded_Recurring_Charge,
            Field.Mission_Funded_Call_Charge,
        };
    }
}
