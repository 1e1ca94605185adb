/*
 * Parent-display form of the subscriber record. It inherits the Display.SubscriberMain columns and
 * adds thirty-six child collections, one per related table. Each collection has a ForeignKey
 * attribute that matches this record's GUID column to a subscriber column in the target table.
 * Each is also marked Ignore, so the column mapper does not treat it as a database column. The
 * collections are plain settable properties, and nothing here loads them, so they stay null until
 * other code assigns them.
 */
using System.Collections.Generic;

using Unique.Lib;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// The base is qualified as Display.SubscriberMain because the bare name would resolve to this
	/// class. Element types below vary: some are qualified Display types and others are written
	/// bare.
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SubscriberMain : Display.SubscriberMain
	{
		/// <summary>
		/// Links the subscriber's GUID to SubscriberColumnDefs.SubscriberGUID. The table name is
		/// plural while the element type is singular, so the attribute string names the table
		/// rather than the type name.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberColumnDefs", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.SubscriberColumnDef> SubscriberColumnDefRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SPMenuSecurity", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.SPMenuSecurity> SPMenuSecurityRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentAccounts", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BilledAssignmentAccount> BilledAssignmentAccountRecords { get; set; }

		/// <summary>
		/// Unlike most entries, the target column here is SubscriberMainGUID rather than
		/// SubscriberGUID, so any change must use the column name the table actually has.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberDirectoryAssoc", TargetColumn = "SubscriberMainGUID")]
		[Ignore]
		public IEnumerable<Display.SubscriberDirectoryAssoc> SubscriberDirectoryAssocRecords { get; set; }

		/// <summary>
		/// This element type is written bare. Inside this namespace it resolves to a ParentDisplay
		/// class of that name if one exists, and otherwise to the Display class through the using
		/// directive. A ParentDisplay element can therefore carry that class's own child
		/// collections.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookListing", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<PhoneBookListing> PhoneBookListingRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberJobDescription", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.SubscriberJobDescription> SubscriberJobDescriptionRecords { get; set; }

		/// <summary>
		/// This entry is also keyed on SubscriberMainGUID instead of SubscriberGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberMainCustomerCodeAssoc", TargetColumn = "SubscriberMainGUID")]
		[Ignore]
		public IEnumerable<Display.SubscriberMainCustomerCodeAssoc> SubscriberMainCustomerCodeAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportStandardDirectory", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords { get; set; }

		/// <summary>
		/// Uses ParentDisplay.SupervisingManager, which adds four association collections of its
		/// own. A manager in this collection can therefore expose its customer-code,
		/// direct-account, org and site rows beneath the subscriber.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManager", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<SupervisingManager> SupervisingManagerRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountSubscriberAssoc", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BillingAccountSubscriberAssoc> BillingAccountSubscriberAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportWorkOrder> BulkImportWorkOrderRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectorySubscriberAssoc", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.StandardDirectorySubscriberAssoc> StandardDirectorySubscriberAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineListings", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.DirectoryLineListing> DirectoryLineListingRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingCertifiedBills", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<BillingCertifiedBill> BillingCertifiedBillRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<SetMain> SetMainRecords { get; set; }

		/// <summary>
		/// CallRecord and CallRecordArchive are separate tables with separate collections, each
		/// matched on its own SubscriberGUID column.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<CallRecord> CallRecordRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.CallRecordArchive> CallRecordArchiveRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "CellPhoneMain", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<CellPhoneMain> CellPhoneMainRecords { get; set; }

		/// <summary>
		/// TargetTable keeps the underscored table name General_Task_Main while the element type is
		/// GeneralTaskMain, because the attribute string, not the type name, identifies the table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "General_Task_Main", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<GeneralTaskMain> GeneralTaskMainRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "TCOSubscribers", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.TCOSubscriber> TCOSubscriberRecords { get; set; }

		/// <summary>
		/// Follows the same underscored-table pattern as General_Task_Main.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<WorkOrderMain> WorkOrderMainRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "Circuit", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Circuit> CircuitRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCellPhone", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportCellPhone> BulkImportCellPhoneRecords { get; set; }

		/// <summary>
		/// The property and type are named BilledAssignSubscriberAssoc while the table is
		/// BilledAssignmentSubscriberAssoc, so the TargetTable string must match the database, not
		/// the class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSubscriberAssoc", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BilledAssignSubscriberAssoc> BilledAssignSubscriberAssocRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<WorkProject> WorkProjectRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportCircuit> BulkImportCircuitRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<AuthorizationCode> AuthorizationCodeRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportHardware", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportHardware> BulkImportHardwareRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<OrderTrouble> OrderTroubleRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "RMSubscribers", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.RMSubscriber> RMSubscriberRecords { get; set; }

		[ForeignKey(SourceColumn = "GUID", TargetTable = "Segment", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Segment> SegmentRecords { get; set; }

		/// <summary>
		/// The target column is spelled SubscriberGuid, which differs in letter case from the other
		/// entries; whether that matters depends on how the ForeignKey metadata is compared with
		/// column names.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobSubscriberAssoc", TargetColumn = "SubscriberGuid")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobSubscriberAssoc> PreventiveMaintenanceJobSubscriberAssocRecords { get; set; }

		/// <summary>
		/// Last of the subscriber relations. A further related table is added by declaring another
		/// collection property with the same ForeignKey and Ignore pair.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "SubscriberGUID")]
		[Ignore]
		public IEnumerable<Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }
	}
}
