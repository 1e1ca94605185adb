/*
 * Decides whether two equipment service pricing history records carry identical values in every
 * mapped field, stopping at the first mismatch.
 */
namespace Unique.DTO.Table.EquipmentServicePricingHistory
{
    public class Compare
    {
        public static bool IsMatch(Unique.DTO.Table.EquipmentServicePricingHistory.DTOBasic first,
                                   Unique.DTO.Table.EquipmentServicePricingHistory.DTOBasic second)
        {
	        if(first.GUID != second.GUID)
		        return false;
	        if(first.BillableCostGUID != second.BillableCostGUID)
		        return false;
	        // Decimal equality ignores trailing zeros, so 5.0 and 5.00 count as the same cost.
	        if(first.OneTimeCost != second.OneTimeCost)
		        return false;
	        if(first.RecurringCost != second.RecurringCost)
		        return false;
	        if(first.CostStartDate != second.CostStartDate)
		        return false;
	        // Two null end dates match; a null and a set date do not.
	        if(first.CostEndDate != second.CostEndDate)
		        return false;
	        if(first.EquipmentServiceContractID != second.EquipmentServiceContractID)
		        return false;
	        // The string fields compare by content, and a null string differs from an empty one.
	        if(first.PricingHistoryMisc1 != second.PricingHistoryMisc1)
		        return false;
	        if(first.PricingHistoryMisc2 != second.PricingHistoryMisc2)
		        return false;
	        if(first.PricingHistoryMisc3 != second.PricingHistoryMisc3)
		        return false;
	        if(first.PricingHistoryMisc4 != second.PricingHistoryMisc4)
		        return false;
	        if(first.PricingHistoryMisc5 != second.PricingHistoryMisc5)
		        return false;
            
	        return true;
        }
    }
}
