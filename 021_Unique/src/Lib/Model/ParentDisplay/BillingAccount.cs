//BillingAccount_Partial with many related tables
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Extends Display.BillingAccount with one collection per child table whose rows point back at
    /// this account's GUID. Each collection has a ForeignKey attribute naming the source column,
    /// target table and target column, and is paired with Ignore. The properties have no
    /// initializers, so each stays null until code elsewhere assigns it; treat null as not loaded
    /// rather than as an empty set. BillingAccountCategory in this namespace holds a list of this
    /// subclass, so a category can reach these child collections too.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccount : Unique.Lib.Model.Display.BillingAccount
    {
        /// <summary>
        /// Holds BillingAccountFolderAssoc rows whose BillingAccountGUID equals this account's
        /// GUID. The element type is written out as the Display class, so it is not the
        /// ParentDisplay subclass of the same name.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountFolderAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountFolderAssoc> BillingAccountFolderAssocRecords { get; set; }

        /// <summary>
        /// BillingAccountFunding is unqualified, so it resolves to the ParentDisplay class declared
        /// in this namespace. Each funding element therefore also exposes FundingDocumentRecords
        /// and BillingPaymentAssocRecords.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountFunding", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<BillingAccountFunding> BillingAccountFundingRecords { get; set; }

        /// <summary>
        /// The table string BilledAssignmentAccounts is plural while the element type is singular.
        /// The attribute, not the type name, decides which table is linked.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentAccounts", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentAccount> BilledAssignmentAccountRecords { get; set; }

        /// <summary>
        /// Joins on BillingAccountGUID, like most entries here. Others below join on AccountGUID,
        /// BACGUID or AccountGuid, so check the target column before copying an entry.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentBACAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentBACAssoc> BilledAssignmentBACAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "LatePaymentActionHistory", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.LatePaymentActionHistory> LatePaymentActionHistoryRecords { get; set; }

        /// <summary>
        /// Organisation links join on BillingAccountGUID in BillingAccountOrgAssoc.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountOrgAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountOrgAssoc> BillingAccountOrgAssocRecords { get; set; }

        /// <summary>
        /// Site links join on BillingAccountGUID in BillingAccountSiteAssoc.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountSiteAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountSiteAssoc> BillingAccountSiteAssocRecords { get; set; }

        /// <summary>
        /// This is the first of several BulkImport tables in this class, and each of them joins on
        /// AccountGUID rather than BillingAccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportStandardDirectory", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountSubscriberAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountSubscriberAssoc> BillingAccountSubscriberAssocRecords { get; set; }

        /// <summary>
        /// This BulkImport table also joins on AccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords { get; set; }

        /// <summary>
        /// Joins on AccountGUID in SupervisingManagerDirectAccountAssoc.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerDirectAccountAssoc", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.SupervisingManagerDirectAccountAssoc> SupervisingManagerDirectAccountAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "AccountStatusManagement", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AccountStatusManagement> AccountStatusManagementRecords { get; set; }

        /// <summary>
        /// Joins on AccountGUID rather than BillingAccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportGenerationPreferenceAccount", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingReportGenerationPreferenceAccount> BillingReportGenerationPreferenceAccountRecords { get; set; }

        /// <summary>
        /// CallRecord is unqualified, so name lookup starting in this namespace picks the type. Its
        /// link column is BACGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "BACGUID")]
        [Ignore]
        public IEnumerable<CallRecord> CallRecordRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportTemplate", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingReportTemplate> BillingReportTemplateRecords { get; set; }

        /// <summary>
        /// Joins on AccountGUID in TCODirectAccountAssoc.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TCODirectAccountAssoc", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TCODirectAccountAssoc> TCODirectAccountAssocRecords { get; set; }

        /// <summary>
        /// The archive table joins on BACGUID, the same column name used for CallRecord, but its
        /// element type is the Display class written out in full.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "BACGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords { get; set; }

        /// <summary>
        /// The target column is written AccountGuid, in different casing from the AccountGUID used
        /// by other entries; keep it as it stands.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobAccountAssoc", TargetColumn = "AccountGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobAccountAssoc> PreventiveMaintenanceJobAccountAssocRecords { get; set; }

        /// <summary>
        /// The table string Work_Order_Main differs from the element type name WorkOrderMain, so
        /// only this attribute string identifies the table.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<WorkOrderMain> WorkOrderMainRecords { get; set; }

        /// <summary>
        /// BillingFundedProgramAccountAssoc is unqualified and is resolved by name lookup from this
        /// namespace. It joins on BillingAccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingFundedProgramAccountAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<BillingFundedProgramAccountAssoc> BillingFundedProgramAccountAssocRecords { get; set; }

        /// <summary>
        /// WorkPackage is unqualified and joins on AccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeAccountAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CustomerCodeAccountAssoc> CustomerCodeAccountAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingFundedProgramNegativeBalanceTransfer", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingFundedProgramNegativeBalanceTransfer> BillingFundedProgramNegativeBalanceTransferRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCellPhone", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCellPhone> BulkImportCellPhoneRecords { get; set; }

        /// <summary>
        /// WorkProject is unqualified and joins on AccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<WorkProject> WorkProjectRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords { get; set; }

        /// <summary>
        /// BilledHistory is unqualified and joins on BillingAccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledHistory", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<BilledHistory> BilledHistoryRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords { get; set; }

        /// <summary>
        /// AuthorizationCode is unqualified and joins on BillingAccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<AuthorizationCode> AuthorizationCodeRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledHistoryFolderAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledHistoryFolderAssoc> BilledHistoryFolderAssocRecords { get; set; }

        /// <summary>
        /// The table string BillingPaymenetAssoc differs from the element type name
        /// BillingPaymentAssoc. The same string appears on BillingAccountFunding, joined there on
        /// BillingAccountFundingGUID, so one payment link row can be reached from both the account
        /// and its funding.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPaymenetAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingPaymentAssoc> BillingPaymentAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportHardware", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportHardware> BulkImportHardwareRecords { get; set; }

        /// <summary>
        /// OrderTrouble is unqualified and joins on AccountGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<OrderTrouble> OrderTroubleRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "AccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAddressAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAddressAssoc> BillingAccountAddressAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAdjustment", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAdjustment> BillingAccountAdjustmentRecords { get; set; }

        /// <summary>
        /// The table BillingAccountCallTypeAssoc maps to the element type
        /// BillingAccountCallTypeReimbursableAssoc. The names differ, so the attribute string
        /// decides the table.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountCallTypeAssoc", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountCallTypeReimbursableAssoc> BillingAccountCallTypeReimbursableAssocRecords { get; set; }

        /// <summary>
        /// The table string and the element type name match here.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountEquipmentServiceReimbursableAssociation", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountEquipmentServiceReimbursableAssociation> BillingAccountEquipmentServiceReimbursableAssociationRecords { get; set; }

        /// <summary>
        /// Joins on BillingAccountGUID in VendorImportedCallRecord.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }

        /// <summary>
        /// The table string BillingAccountExcludeCallTypes is plural while the element type is
        /// singular.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountExcludeCallTypes", TargetColumn = "BillingAccountGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountExcludeCallType> BillingAccountExcludeCallTypeRecords { get; set; }

        /// <summary>
        /// Joins on BACGUID in ControlNumberBillingAssoc, like the call record tables.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumberBillingAssoc", TargetColumn = "BACGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ControlNumberBillingAssoc> ControlNumberBillingAssocRecords { get; set; }
    }
}
