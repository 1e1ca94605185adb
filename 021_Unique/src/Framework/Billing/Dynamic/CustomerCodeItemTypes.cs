using Unique.DTO.Table.BilledAssignment;

namespace Unique.Framework.Billing.Dynamic
{
    /// <summary>
    /// Which configured item types take enhanced customer codes. An organization, a billing account
    /// and an order or trouble hold their customer codes on their own record
    /// (CustomerCodeRelatedOrganization, CustomerCodeRelatedAccount, CustomerCodeRelatedOrderTrouble):
    /// a configured item of those types shows them without editing. The billable items take theirs
    /// through CustomerCodeBilledAssignmentAssoc (CustomerCodeRelatedNumber); records that are not
    /// billed items take none.
    /// </summary>
    public static class CustomerCodeItemTypes
    {
        /// <summary>True for the item types whose customer codes are kept on their own record.</summary>
        public static bool AllowAssocEditingFromBilledAssignment(ItemType itemType)
        {
            switch (itemType)
            {
                case ItemType.Organization:
                case ItemType.Public_Organization:
                case ItemType.Billing_Account:
                case ItemType.Order_or_Trouble:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>True for the billed item types that take customer codes of their own.</summary>
        public static bool CheckCustCodeByItemType(ItemType itemType)
        {
            switch (itemType)
            {
                case ItemType.Subscriber:
                case ItemType.Customer_Code:
                case ItemType.Bulk_Import_Project:
                case ItemType.Project:
                case ItemType.Inactive_User:
                case ItemType.Inactive_Item:
                case ItemType.Task:
                case ItemType.General_Task:
                case ItemType.FiscalYearBudgetVersion:
                case ItemType.WorkOrderChildRoot:
                case ItemType.NoItem:
                case ItemType.Undefined:
                    return false;
                default:
                    return !AllowAssocEditingFromBilledAssignment(itemType);
            }
        }
    }
}
