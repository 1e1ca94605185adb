/*
 * Extends the Display model of a billing customer code with twenty-three child collections, one
 * for each table that points back at a customer code. Every collection's ForeignKey attribute
 * pairs this record's GUID with a CustomerCodeGUID column in its target table. The links differ
 * only in the target table and the element type. The class only declares these properties and
 * never fills them, so each one stays null until a caller assigns it. Most element types are the
 * Display classes, named in full; WorkOrderMain and OrderTrouble are left unqualified.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingCustomerCode : Unique.Lib.Model.Display.BillingCustomerCode

{
	/// <summary>
	/// The link from this customer code to the subscriber association table. Renaming the GUID
	/// column on either side means updating these attribute strings, because nothing here checks
	/// them against the schema.
	/// </summary>
	[ForeignKey(TargetTable = "SubscriberMainCustomerCodeAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.SubscriberMainCustomerCodeAssoc> SubscriberMainCustomerCodeAssocRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportStandardDirectory", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportWorkOrder", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords { get; set; }

	[ForeignKey(TargetTable = "SupervisingManagerCustomerCodeAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.SupervisingManagerCustomerCodeAssoc> SupervisingManagerCustomerCodeAssocRecords { get; set; }

	/// <summary>
	/// The element type is the fully named Display class rather than the ParentDisplay subclass of
	/// the same name, so its elements are plain display rows.
	/// </summary>
	[ForeignKey(TargetTable = "BillingCustomerCodeSyncRequest", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingCustomerCodeSyncRequest> BillingCustomerCodeSyncRequestRecords { get; set; }

	[ForeignKey(TargetTable = "TCOCustomerCodeAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.TCOCustomerCodeAssoc> TCOCustomerCodeAssocRecords { get; set; }

	[ForeignKey(TargetTable = "BilledAssignmentCustomerCodeAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCustomerCodeAssoc> BilledAssignmentCustomerCodeAssocRecords { get; set; }

	[ForeignKey(TargetTable = "BillingRunEmail", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingRunEmail> BillingRunEmailRecords { get; set; }

	/// <summary>
	/// The table name is plural but the element type is singular. TargetTable must match the table,
	/// not the class.
	/// </summary>
	[ForeignKey(TargetTable = "BillingRunInsufficientFunds", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingRunInsufficientFund> BillingRunInsufficientFundRecords { get; set; }

	/// <summary>
	/// WorkOrderMain has no namespace prefix, unlike its neighbours, so it binds by ordinary C#
	/// name lookup starting from this namespace.
	/// </summary>
	[ForeignKey(TargetTable = "Work_Order_Main", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<WorkOrderMain> WorkOrderMainRecords { get; set; }

	[ForeignKey(TargetTable = "CustomerCodeAccountAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.CustomerCodeAccountAssoc> CustomerCodeAccountAssocRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportCellPhone", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportCellPhone> BulkImportCellPhoneRecords { get; set; }

	[ForeignKey(TargetTable = "CustomerCodeBilledAssignmentAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.CustomerCodeBilledAssignmentAssoc> CustomerCodeBilledAssignmentAssocRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportCircuit", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords { get; set; }

	[ForeignKey(TargetTable = "CustomerCodeEmailSendTo", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.CustomerCodeEmailSendTo> CustomerCodeEmailSendToRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportCiscoPhone", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportHardware", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportHardware> BulkImportHardwareRecords { get; set; }

	/// <summary>
	/// OrderTrouble is also unqualified, so it resolves the same way as WorkOrderMain.
	/// </summary>
	[ForeignKey(TargetTable = "OrderTrouble", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<OrderTrouble> OrderTroubleRecords { get; set; }

	[ForeignKey(TargetTable = "BulkImportCALTETIX3CPhone", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords { get; set; }

	[ForeignKey(TargetTable = "CustomerCodeOrganizationAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.CustomerCodeOrganizationAssoc> CustomerCodeOrganizationAssocRecords { get; set; }

	[ForeignKey(TargetTable = "CustomerCodeSiteAssoc", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.CustomerCodeSiteAssoc> CustomerCodeSiteAssocRecords { get; set; }

	/// <summary>
	/// The BillingPeriodEmail table also hangs under ParentDisplay.BillingPeriod, joined there on
	/// BillingPeriodGUID instead of CustomerCodeGUID.
	/// </summary>
	[ForeignKey(TargetTable = "BillingPeriodEmail", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.BillingPeriodEmail> BillingPeriodEmailRecords { get; set; }

	/// <summary>
	/// The ParentDisplay funded-program and funded-account-association models also link to
	/// VendorImportedCallRecord, each through its own GUID column.
	/// </summary>
	[ForeignKey(TargetTable = "VendorImportedCallRecord", SourceColumn = "GUID", TargetColumn = "CustomerCodeGUID")]
	[Ignore]
	public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords { get; set; }

}
}
