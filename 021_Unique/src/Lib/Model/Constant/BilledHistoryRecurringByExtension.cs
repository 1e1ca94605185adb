/*
 * Names the BilledHistoryRecurringByExtension table and its six columns, which Fields lists in
 * declaration order. It mirrors BilledHistoryOneTimeByExtension column for column, with
 * Recurring_Charge and Mission_Funded_Recurring_Charge in place of the two one-time charge
 * columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryRecurringByExtension
    {
        public const string TableName = "BilledHistoryRecurringByExtension";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Organization_Name = "Organization_Name";
            public const string Recurring_Charge = "Recurring_Charge";
            public const string Mission_Funded_Recurring_Charge = "Mission_Funded_Recurring_Charge";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BilledHistoryGUID,
            Field.Item_Number_or_Name,
            Field.Organization_Name,
            Field.Recurring_Charge,
            Field.Mission_Funded_Recurring_Charge,
        };
    }
}
