/*
 * Names the Equipment_Service_Pricing_History table and its twelve columns as string constants;
 * Fields and Field list them in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServicePricingHistory
    {
        /// <summary>
        /// The table name has underscores between words while the class name has none, so the class
        /// name cannot be used in its place.
        /// </summary>
        public const string TableName = @"Equipment_Service_Pricing_History";
        public static readonly string[] Fields = new string[] { "GUID", "BillableCostGUID", "One_Time_Cost", "Recurring_Cost", "Cost_Start_Date", "Cost_End_Date", "Equipment_Service_Contract_ID", "Pricing_History_Misc_1", "Pricing_History_Misc_2", "Pricing_History_Misc_3", "Pricing_History_Misc_4", "Pricing_History_Misc_5" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string BillableCostGUID = @"BillableCostGUID";
            public const string One_Time_Cost = @"One_Time_Cost";
            public const string Recurring_Cost = @"Recurring_Cost";
            /// <summary>
            /// Cost_Start_Date and Cost_End_Date are plain column names; nothing in this class
            /// relates or checks the two dates.
            /// </summary>
            public const string Cost_Start_Date = @"Cost_Start_Date";
            public const string Cost_End_Date = @"Cost_End_Date";
            public const string Equipment_Service_Contract_ID = @"Equipment_Service_Contract_ID";
            public const string Pricing_History_Misc_1 = @"Pricing_History_Misc_1";
            public const string Pricing_History_Misc_2 = @"Pricing_History_Misc_2";
            public const string Pricing_History_Misc_3 = @"Pricing_History_Misc_3";
            public const string Pricing_History_Misc_4 = @"Pricing_History_Misc_4";
            public const string Pricing_History_Misc_5 = @"Pricing_History_Misc_5";

        }
    }
}
