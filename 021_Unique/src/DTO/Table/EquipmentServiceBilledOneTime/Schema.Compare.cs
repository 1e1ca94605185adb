/*
 * Decides whether two one-time equipment or service billing rows are equal by checking 32 of their
 * properties in a fixed order. The checks cover the key, the organization, item, site, history and
 * service-type links, the charge and cost amounts, flags such as IsAutomaticAdjustment and
 * IsChargeReimbursable, and descriptive text such as names, paths, serial and order numbers. Each
 * check uses the != operator of that property's type, and the first difference ends the method
 * with false.
 */
namespace Unique.DTO.Table.EquipmentServiceBilledOneTime
{
    public class Compare
    {
        /// <summary>
        /// Neither argument may be null, because every check reads properties from both. String
        /// properties compare by ordinal content, so null and "" differ. Nullable properties treat
        /// two nulls as equal and a null against a value as different.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The checks run top to bottom, so rows with different keys are rejected here without
            // reading any other field.
            if (first.GUID != second.GUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.EquipmentServiceAssignedItemGUID != second.EquipmentServiceAssignedItemGUID) return false;
            if (first.BilledHistoryGUID != second.BilledHistoryGUID) return false;
            if (first.OneTimeCharge != second.OneTimeCharge) return false;
            if (first.MissionFundedOneTimeCharge != second.MissionFundedOneTimeCharge) return false;
            if (first.IsAutomaticAdjustment != second.IsAutomaticAdjustment) return false;
            if (first.EquipmentorServiceName != second.EquipmentorServiceName) return false;
            if (first.EquipmentorServiceDescription != second.EquipmentorServiceDescription) return false;
            if (first.PartName != second.PartName) return false;
            if (first.EquipmentorServiceType != second.EquipmentorServiceType) return false;
            if (first.IsServiceType != second.IsServiceType) return false;
            if (first.InstallDate != second.InstallDate) return false;
            if (first.SiteName != second.SiteName) return false;
            if (first.SiteCode != second.SiteCode) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.SerialNumber != second.SerialNumber) return false;
            if (first.Quantity != second.Quantity) return false;
            if (first.OrderorTroubleNumber != second.OrderorTroubleNumber) return false;
            if (first.AlternateOrderNumber != second.AlternateOrderNumber) return false;
            if (first.BuildingName != second.BuildingName) return false;
            if (first.OrganizationName != second.OrganizationName) return false;
            if (first.OrganizationPath != second.OrganizationPath) return false;
            if (first.OrganizationAbbreviation != second.OrganizationAbbreviation) return false;
            if (first.ItemNumberorName != second.ItemNumberorName) return false;
            if (first.ItemType != second.ItemType) return false;
            if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;
            if (first.IsChargeReimbursable != second.IsChargeReimbursable) return false;
            if (first.TypeofServiceID != second.TypeofServiceID) return false;
            if (first.VendorName != second.VendorName) return false;
            if (first.Location != second.Location) return false;
            // Only when all 32 checks pass, ending with UnitCost, does the method report a match.
            if (first.UnitCost != second.UnitCost) return false;
            return true;
        }
    }
}
