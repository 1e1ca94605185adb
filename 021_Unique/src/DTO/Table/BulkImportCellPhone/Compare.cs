/*
 * Decides whether two bulk-import cell phone rows hold equal values. It compares 47 properties of
 * DTOBasic in a fixed order and returns false at the first difference. It returns true only when
 * all of them agree.
 */
namespace Unique.DTO.Table.BulkImportCellPhone {
    public class Compare {
        /// <summary>
        /// Only the properties listed below affect the result; a property added to DTOBasic must
        /// also be added here to count.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            // The key is compared first, so rows with equal data but different GUIDs never match.
            if (first.GUID != second.GUID) return false;
            if (first.ImportStatus != second.ImportStatus) return false;
            // Import status and notes count too, so a row that differs only in its processing
            // notes is not a match.
            if (first.ImportProcessNotes != second.ImportProcessNotes) return false;
            if (first.TelephoneNumber != second.TelephoneNumber) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.CellPhoneTypeGUID != second.CellPhoneTypeGUID) return false;
            if (first.SimNumber != second.SimNumber) return false;
            if (first.PINNumber != second.PINNumber) return false;
            if (first.Vendor != second.Vendor) return false;
            if (first.ServiceProvider != second.ServiceProvider) return false;
            if (first.PublishingOption != second.PublishingOption) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            if (first.AccountGUID != second.AccountGUID) return false;
            // Billing start and end dates are compared separately, so a swapped pair does not
            // match.
            if (first.BillingStartDate != second.BillingStartDate) return false;
            if (first.BillingEndDate != second.BillingEndDate) return false;
            if (first.EndUser != second.EndUser) return false;
            if (first.JobTitle != second.JobTitle) return false;
            if (first.OrderNumber != second.OrderNumber) return false;
            if (first.PurchaseOrderNumber != second.PurchaseOrderNumber) return false;
            if (first.CellPhoneInstallDate != second.CellPhoneInstallDate) return false;
            if (first.PurchaseTrackingNumber != second.PurchaseTrackingNumber) return false;
            if (first.Tariff != second.Tariff) return false;
            // The fifteen CellMisc fields are compared one by one by position, so a value moved
            // from CellMisc1 to CellMisc2 makes the rows differ.
            if (first.CellMisc1 != second.CellMisc1) return false;
            if (first.CellMisc2 != second.CellMisc2) return false;
            if (first.CellMisc3 != second.CellMisc3) return false;
            if (first.CellMisc4 != second.CellMisc4) return false;
            if (first.CellMisc5 != second.CellMisc5) return false;
            if (first.CellMisc6 != second.CellMisc6) return false;
            if (first.CellMisc7 != second.CellMisc7) return false;
            if (first.CellMisc8 != second.CellMisc8) return false;
            if (first.CellMisc9 != second.CellMisc9) return false;
            if (first.CellMisc10 != second.CellMisc10) return false;
            if (first.CellMisc11 != second.CellMisc11) return false;
            if (first.CellMisc12 != second.CellMisc12) return false;
            if (first.CellMisc13 != second.CellMisc13) return false;
            if (first.CellMisc14 != second.CellMisc14) return false;
            if (first.CellMisc15 != second.CellMisc15) return false;
            // The five CellDate fields likewise compare by position.
            if (first.CellDate1 != second.CellDate1) return false;
            if (first.CellDate2 != second.CellDate2) return false;
            if (first.CellDate3 != second.CellDate3) return false;
            if (first.CellDate4 != second.CellDate4) return false;
            if (first.CellDate5 != second.CellDate5) return false;
            // The three import-tracking GUIDs are included, so the same phone imported through two
            // different files or projects does not match.
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
            if (first.BulkImportFileGUID != second.BulkImportFileGUID) return false;
            if (first.ImportedRecordGUID != second.ImportedRecordGUID) return false;
            // Reached only after all 47 comparisons above found equal values.
            return true;
        }
    }
}
