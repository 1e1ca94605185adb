/*
 * Extends the Display BilledAssignment with every child collection that refers back to a billed
 * assignment through its GUID: association tables, call records, adjustments, work order links and
 * child billed assignments. Each property has a ForeignKey attribute that names the target table
 * and the column holding this GUID, plus Ignore. None of them is filled here, so each stays null
 * until a caller assigns it. Unqualified element types bind to a ParentDisplay class when one
 * exists, and otherwise to the imported Display one.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignment : Unique.Lib.Model.Display.BilledAssignment
    {
        /// <summary>
        /// Child billed assignments whose ParentGUID equals this GUID; the element type is this
        /// same class, so each child can hold its own collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignment", TargetColumn = "ParentGUID")]
        [Ignore]
        public IEnumerable<BilledAssignment> BilledAssignmentRecords { get; set; }

        /// <summary>
        /// The target table is the plural BilledAssignmentAccounts, while the element type is
        /// singular.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentAccounts", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentAccount> BilledAssignmentAccountRecords { get; set; }

        /// <summary>
        /// BAC association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentBACAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentBACAssoc> BilledAssignmentBACAssocRecords { get; set; }

        /// <summary>
        /// Bulk import project links keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentBulkImportProjectAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentBulkImportProjectAssoc> BilledAssignmentBulkImportProjectAssocRecords { get; set; }

        /// <summary>
        /// Live call records link through the BASGUID column, not BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "BASGUID")]
        [Ignore]
        public IEnumerable<CallRecord> CallRecordRecords { get; set; }

        /// <summary>
        /// Cell phone association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCellPhoneAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCellPhoneAssoc> BilledAssignmentCellPhoneAssocRecords { get; set; }

        /// <summary>
        /// Archived call records also use BASGUID, matching the live CallRecord link above.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "BASGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords { get; set; }

        /// <summary>
        /// Circuit association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCircuitAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCircuitAssoc> BilledAssignmentCircuitAssocRecords { get; set; }

        /// <summary>
        /// Customer code links from this side; a separate table, CustomerCodeBilledAssignmentAssoc,
        /// appears further down.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCustomerCodeAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCustomerCodeAssoc> BilledAssignmentCustomerCodeAssocRecords { get; set; }

        /// <summary>
        /// The table name BilledAssignment_IU_General_Task_Main differs from the element type name,
        /// so a search by type name will not find the table.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignment_IU_General_Task_Main", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentGeneralTaskAssoc> BilledAssignmentGeneralTaskAssocRecords { get; set; }

        /// <summary>
        /// Hardware association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentHardwareAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentHardwareAssoc> BilledAssignmentHardwareAssocRecords { get; set; }

        /// <summary>
        /// Land radio association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentLandRadioAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentLandRadioAssoc> BilledAssignmentLandRadioAssocRecords { get; set; }

        /// <summary>
        /// Network device association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentNetworkDeviceAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentNetworkDeviceAssoc> BilledAssignmentNetworkDeviceAssocRecords { get; set; }

        /// <summary>
        /// Order association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentOrderAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentOrderAssoc> BilledAssignmentOrderAssocRecords { get; set; }

        /// <summary>
        /// Organization association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentOrgAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentOrgAssoc> BilledAssignmentOrgAssocRecords { get; set; }

        /// <summary>
        /// Public organization association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentPublicOrganizationAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentPublicOrganizationAssoc> BilledAssignmentPublicOrganizationAssocRecords { get; set; }

        /// <summary>
        /// Table WorkOrderRelatedRecords holds WorkOrderRelatedRecord elements, which resolve
        /// through the usual namespace lookup.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderRelatedRecords", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<WorkOrderRelatedRecord> WorkOrderRelatedRecordRecords { get; set; }

        /// <summary>
        /// Segment association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSegmentAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentSegmentAssoc> BilledAssignmentSegmentAssocRecords { get; set; }

        /// <summary>
        /// Set button association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSetButtonAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentSetButtonAssoc> BilledAssignmentSetButtonAssocRecords { get; set; }

        /// <summary>
        /// Set main association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSetMainAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentSetMainAssoc> BilledAssignmentSetMainAssocRecords { get; set; }

        /// <summary>
        /// Standard set device association rows keyed by BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentStandardSetDeviceAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentStandardSetDeviceAssoc> BilledAssignmentStandardSetDeviceAssocRecords { get; set; }

        /// <summary>
        /// Equipment or service items assigned to this billed assignment, keyed by
        /// BilledAssignmentGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceAssignedItem", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceAssignedItem> EquipmentServiceAssignedItemRecords { get; set; }

        /// <summary>
        /// Rows from the CustomerCodeBilledAssignmentAssoc table, distinct from the
        /// BilledAssignmentCustomerCodeAssoc rows above.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeBilledAssignmentAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CustomerCodeBilledAssignmentAssoc> CustomerCodeBilledAssignmentAssocRecords { get; set; }

        /// <summary>
        /// The table is BilledAssignmentSubscriberAssoc, but the element type is the shorter
        /// BilledAssignSubscriberAssoc.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSubscriberAssoc", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignSubscriberAssoc> BilledAssignSubscriberAssocRecords { get; set; }

        /// <summary>
        /// Billing account adjustments whose BilledAssignmentGUID equals this GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAdjustment", TargetColumn = "BilledAssignmentGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAdjustment> BillingAccountAdjustmentRecords { get; set; }
    }
}
