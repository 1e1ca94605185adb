/*
 * Holds the Equipment_Service_Pricing_History table name and its column names. Apart from GUID and
 * BillableCostGUID, each column uses underscores and so differs from the property that maps to it.
 */
namespace Unique.DTO.Table.EquipmentServicePricingHistory
{
    public class SchemaDef
    {
        public const string TableOrViewName = "Equipment_Service_Pricing_History";

        public const string FdGUID = "GUID";
        public const string FdBillableCostGUID = "BillableCostGUID";
        public const string FdOneTimeCost = "One_Time_Cost";
        public const string FdRecurringCost = "Recurring_Cost";
        public const string FdCostStartDate = "Cost_Start_Date";
        public const string FdCostEndDate = "Cost_End_Date";
        public const string FdEquipmentServiceContractID = "Equipment_Service_Contract_ID";
        /// <summary>
        /// The five misc columns share one pattern, ending with an underscore and a digit:
        /// Pricing_History_Misc_1 through Pricing_History_Misc_5.
        /// </summary>
        public const string FdPricingHistoryMisc1 = "Pricing_History_Misc_1";
        public const string FdPricingHistoryMisc2 = "Pricing_History_Misc_2";
        public const string FdPricingHistoryMisc3 = "Pricing_History_Misc_3";
        public const string FdPricingHistoryMisc4 = "Pricing_History_Misc_4";
        public const string FdPricingHistoryMisc5 = "Pricing_History_Misc_5";
    }
}
