/*
 * DTO contract for an assigned billable item: required GUIDs link it to a billed assignment and an
 * equipment or service item and type. It carries install and delete dates, adjusted, total and
 * imported foreign-currency costs, work and import references, policy bytes, and default
 * counterparts for the type of service and three billing policies. Nullable members may be absent,
 * and plain Guid, DateTime and byte members always hold a value.
 */
using Unique.CoreBase.DTO;
using System;

namespace Unique.DTO
{
    public interface IBillableItemAssignedBase : IDTOBase
    {
        Guid GUID { get; set; }

        Guid BilledAssignmentGUID { get; set; }

        Guid EquipmentServiceItemGUID { get; set; }

        Guid EquipmentServiceTypeGUID { get; set; }

        DateTime InstallDate { get; set; }

        /// <summary>
        /// InstallDate is a required DateTime, and DeleteDate is nullable, so null means no delete
        /// date is set.
        /// </summary>
        DateTime? DeleteDate { get; set; }

        decimal? AdjustedOneTimeCost { get; set; }

        decimal? AdjustedRecurringCost { get; set; }

        decimal? Quantity { get; set; }

        Guid? TechnicianGUID { get; set; }

        string Location { get; set; }

        Guid? WorkOrderGUID { get; set; }

        Guid? WorkPackageGUID { get; set; }

        Guid? VendorMediaImportProjectGUID { get; set; }

        Guid? VendorMediaImportPrjFileGUID { get; set; }

        Guid? VendorMediaImportPrjGroupGUID { get; set; }

        string Notes { get; set; }

        decimal? ImportedForeignCurrencyOneTimeCost { get; set; }

        decimal? ImportedForeignCurrencyRecurringCost { get; set; }

        /// <summary>
        /// InventoryPolicy and ReturnPolicy are plain bytes, while the billing policies further
        /// down are byte? and may be null.
        /// </summary>
        byte InventoryPolicy { get; set; }

        byte ReturnPolicy { get; set; }

        bool IsServiceType { get; set; }

        bool AllowCostAdjustment { get; set; }

        /// <summary>
        /// All base, adjusted, total and imported cost members are decimal?, so each of them may be
        /// null.
        /// </summary>
        decimal? OneTimeCost { get; set; }

        decimal? RecurringCost { get; set; }

        decimal? TotalOneTimeCost { get; set; }

        decimal? TotalRecurringCost { get; set; }

        Guid EquipmentServiceMainGUID { get; set; }

        Guid PartNameGUID { get; set; }

        Guid? SiteGUID { get; set; }

        Guid? BilledHistoryGUID { get; set; }

        DateTime? LastRecurringBillDate { get; set; }

        Guid? TypeOfServiceGUID { get; set; }

        /// <summary>
        /// Four members have Default pairs of matching types: TypeOfServiceGUID and the zero-cost,
        /// vendor-import and system charge billing policies.
        /// </summary>
        Guid? DefaultTypeOfServiceGUID { get; set; }

        byte? ZeroCostBillingPolicy { get; set; }

        byte? DefaultZeroCostBillingPolicy { get; set; }

        byte? VendorImportChargeBillingPolicy { get; set; }

        byte? SystemChargeBillingPolicy { get; set; }

        byte? DefaultVendorImportChargeBillingPolicy { get; set; }

        byte? DefaultSystemChargeBillingPolicy { get; set; }
    }
}
