/*
 * Decides whether two equipment-service assigned-item rows hold the same data by checking all 23
 * properties of DTOBasic in turn. It starts with the GUID key and returns false at the first
 * property that differs. Each test uses the type's own equality operator, so nullable fields count
 * as equal when both are null. A null argument throws NullReferenceException.
 */
namespace Unique.DTO.Table.EquipmentServiceAssignedItem  {
    public class Compare {

        static public bool IsMatch(DTOBasic first, DTOBasic second) {

            if (first.GUID != second.GUID) { return false; }

            if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) { return false; }

            if (first.EquipmentServiceItemGUID != second.EquipmentServiceItemGUID) { return false; }

            // String fields compare by value and case-sensitively, and null and an empty string
            // count as different.
            if (first.ItemMiscellaneous1 != second.ItemMiscellaneous1) { return false; }

            if (first.ItemMiscellaneous2 != second.ItemMiscellaneous2) { return false; }

            if (first.ItemMiscellaneous3 != second.ItemMiscellaneous3) { return false; }

            if (first.ItemMiscellaneous4 != second.ItemMiscellaneous4) { return false; }

            if (first.ItemMiscellaneous5 != second.ItemMiscellaneous5) { return false; }

            // DateTime values compare to the tick, so the same day at 00:00 and at 00:01 do not
            // match.
            if (first.InstallDate != second.InstallDate) { return false; }

            if (first.DeleteDate != second.DeleteDate) { return false; }

            // Decimal equality is by value, so 5.0m and 5.00m match even though they print
            // differently.
            if (first.AdjustedOneTimeCost != second.AdjustedOneTimeCost) { return false; }

            if (first.AdjustedRecurringCost != second.AdjustedRecurringCost) { return false; }

            if (first.Quantity != second.Quantity) { return false; }

            if (first.TechnicianGUID != second.TechnicianGUID) { return false; }

            if (first.Location != second.Location) { return false; }

            if (first.WorkOrderGUID != second.WorkOrderGUID) { return false; }

            if (first.WorkPackageGUID != second.WorkPackageGUID) { return false; }

            if (first.VendorMediaImportProjectGUID != second.VendorMediaImportProjectGUID) { return false; }

            if (first.VendorMediaImportPrjFileGUID != second.VendorMediaImportPrjFileGUID) { return false; }

            if (first.VendorMediaImportPrjGroupGUID != second.VendorMediaImportPrjGroupGUID) { return false; }

            if (first.Notes != second.Notes) { return false; }

            if (first.ImportedForeignCurrencyOneTimeCost != second.ImportedForeignCurrencyOneTimeCost) { return false; }

            if (first.ImportedForeignCurrencyRecurringCost != second.ImportedForeignCurrencyRecurringCost) { return false; }

            return true;
        }
    }
}
