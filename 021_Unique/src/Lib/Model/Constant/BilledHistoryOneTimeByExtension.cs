/*
 * Names the BilledHistoryOneTimeByExtension table and its six columns, which Fields repeats in
 * declaration order. Its organization column is Organization_Name, whereas the combined-cost
 * tables use Organization. The two strings differ, so a constant from one class cannot stand in
 * for the other.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledHistoryOneTimeByExtension
    {
        public const string TableName = "BilledHistoryOneTimeByExtension";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BilledHistoryGUID = "BilledHistoryGUID";
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Organization_Name = "Organization_Name";
            public const string One_Time_Charge = "One_Time_Charge";
            public const string Mission_Funded_One_Time_Charge = "Mission_Funded_One_Time_Charge";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BilledHistoryGUID,
            Field.Item_Number_or_Name,
            Field.Organization_Name,
            Field.One_Time_Charge,
            Field.Mission_Funded_One_Time_Charge,
        };
    }
}
