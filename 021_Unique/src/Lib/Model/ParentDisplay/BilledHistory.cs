/*
 * Extends the Display BilledHistory model with collections of child rows from other tables whose
 * key column points back at this record's GUID. Each collection carries a ForeignKey attribute
 * naming the source column, target table and target column, together with Ignore, so it is
 * declared as a relation rather than as a column of this row. Nothing in this class fills the
 * collections; as plain auto-properties they stay null until other code assigns them.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistory : Unique.Lib.Model.Display.BilledHistory
    {

        #region ForeignKey
        /// <summary>
        /// GUID is the source column for every relation in this region, so adding a child table
        /// means repeating this attribute pair with that table and its key column. The element type
        /// here is unqualified, so C# resolves it in ParentDisplay first and then in enclosing
        /// namespaces, never in Display.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountFunding"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<BillingAccountFunding> BillingAccountFundingRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallChargeDetail"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallChargeDetail> BilledAssignmentCallChargeDetailRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByExtension"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByExtension> BilledAssignmentCallsByExtensionRecords { get; set; }
        /// <summary>
        /// A ParentDisplay subclass with this same name exists, yet the element type is the Display
        /// base class, so items are typed without any ParentDisplay additions; the same applies to
        /// the other call summaries and to the certify and folder associations below.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteAndOrganization"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteAndOrganization> BilledAssignmentCallsBySiteAndOrganizationRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteOrganizationAndExtension"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteOrganizationAndExtension> BilledAssignmentCallsBySiteOrganizationAndExtensionRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByType"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByType> BilledAssignmentCallsByTypeRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByTypeAndAuthCode"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByTypeAndAuthCode> BilledAssignmentCallsByTypeAndAuthCodeRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsByTypeAndExtension"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsByTypeAndExtension> BilledAssignmentCallsByTypeAndExtensionRecords { get; set; }
        /// <summary>
        /// Like the funding collection, this element type is unqualified and is therefore looked up
        /// from ParentDisplay outward rather than taken from Display.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<CallRecord> CallRecordRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportTemplate"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingReportTemplate> BillingReportTemplateRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingCycleHistoryDetail"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingCycleHistoryDetail> BillingCycleHistoryDetailRecords { get; set; }
        /// <summary>
        /// Archived call rows form their own collection, separate from CallRecordRecords, and use
        /// the Display type explicitly.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceBilledOneTime"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceBilledOneTime> EquipmentServiceBilledOneTimeRecords { get; set; }
        /// <summary>
        /// Certify and folder associations use the Display types even though ParentDisplay
        /// subclasses of both are declared.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledHistoryCertifyAssoc"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledHistoryCertifyAssoc> BilledHistoryCertifyAssocRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledHistoryFolderAssoc"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledHistoryFolderAssoc> BilledHistoryFolderAssocRecords { get; set; }
        /// <summary>
        /// One-time and recurring equipment charges come from two different tables, so they stay in
        /// two separate collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceBilledRecurring"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceBilledRecurring> EquipmentServiceBilledRecurringRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPaymenetAssoc"
            , TargetColumn = "BillingHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingPaymentAssoc> BillingPaymentAssocRecords { get; set; }
        /// <summary>
        /// Adjustments are the last relation in the region; any new child table keyed on this
        /// history GUID belongs here as another property of the same form.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAdjustment"
            , TargetColumn = "BilledHistoryGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAdjustment> BillingAccountAdjustmentRecords { get; set; }
        #endregion
    }

}
