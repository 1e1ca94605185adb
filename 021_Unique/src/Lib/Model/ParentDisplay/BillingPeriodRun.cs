/*
 * Extends the Display billing-run row with collections of rows from other tables that point back
 * at this run's GUID. Each collection carries a ForeignKey attribute naming the target table and
 * the column that must equal this row's GUID. Each is also marked Ignore, so it is not mapped as a
 * column of this row. Nothing here loads the collections; as auto-properties they stay null until
 * other code assigns them. All base columns come unchanged from Display.BillingPeriodRun.
 */
namespace Unique.Lib.Model.ParentDisplay
{
	using Unique.Lib.Model.Display;
	using Unique.Lib.NPoco;
	using System.Collections.Generic;

	[ExplicitColumns]
	[DisplayModel]
	public class BillingPeriodRun : Display.BillingPeriodRun
	{
/// <summary>
/// Imported charges whose BillingRunGUID equals this run's GUID. The same table is linked again
/// just below through RebilledBillingRunGUID, so the two collections hold different relations.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodImportedCharges", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodImportedCharge> BillingPeriodImportedChargeRecords{get;set;}
/// <summary>
/// Second link to BillingPeriodImportedCharges, matching on RebilledBillingRunGUID instead; only
/// the _RebilledBillingRun_ infix in the property name keeps it apart from the collection above.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodImportedCharges", TargetColumn = "RebilledBillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodImportedCharge> BillingPeriodImportedCharge_RebilledBillingRun_Records{get;set;}
/// <summary>
/// TargetTable is a plain string, and plural forms vary from table to table
/// (BillingPeriodImportedCharges against BilledAssignmentAccountChange), so the string, not the
/// element class name, decides which table is matched.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentAccountChange", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentAccountChange> BilledAssignmentAccountChangeRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodImportedTransfer", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodImportedTransfer> BillingPeriodImportedTransferRecords{get;set;}
				/// <summary>
				/// BillingPeriodInvoice is unqualified, so it binds to a type of that name in this
				/// ParentDisplay namespace if one exists, ahead of the Display type brought in by
				/// the using directive.
				/// </summary>
				[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodInvoice", TargetColumn = "BillingRunGUID"), Ignore]
				public IEnumerable<BillingPeriodInvoice> BillingPeriodInvoiceRecords { get; set; } 
[ForeignKey(SourceColumn = "GUID", TargetTable = "VendorInvoiceImportedCharge", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.VendorInvoiceImportedCharge> VendorInvoiceImportedChargeRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodNumberAggregate", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodNumberAggregate> BillingPeriodNumberAggregateRecords{get;set;}
				/// <summary>
				/// CallRecord is likewise unqualified and resolves by the same lookup rule as
				/// BillingPeriodInvoice.
				/// </summary>
				[ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "BillingRunGUID"), Ignore]
				public IEnumerable<CallRecord> CallRecordRecords { get; set; } 
[ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords{get;set;}
/// <summary>
/// Fully qualified to Display.BillingRunEmail, so these elements are plain Display rows even though
/// ParentDisplay also declares a BillingRunEmail.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingRunEmail", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingRunEmail> BillingRunEmailRecords{get;set;}
/// <summary>
/// The table string BillingRunInsufficientFunds is plural while the element type
/// BillingRunInsufficientFund is singular; a rename of either must leave the string matching the
/// table.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingRunInsufficientFunds", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingRunInsufficientFund> BillingRunInsufficientFundRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingImportedCallRebilled", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingImportedCallRebilled> BillingImportedCallRebilledRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodAggregate", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodAggregate> BillingPeriodAggregateRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodAggregate_Details", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodAggregate_Detail> BillingPeriodAggregate_DetailRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodFB60", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodFB60> BillingPeriodFB60Records{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodFV50", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodFV50> BillingPeriodFV50Records{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords{get;set;}
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodImportedCalls", TargetColumn = "BillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodImportedCall> BillingPeriodImportedCallRecords{get;set;}
/// <summary>
/// Second link to BillingPeriodImportedCalls, by RebilledBillingRunGUID, paired with the
/// BillingRunGUID collection just above.
/// </summary>
[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPeriodImportedCalls", TargetColumn = "RebilledBillingRunGUID"),Ignore]
				public IEnumerable<Unique.Lib.Model.Display.BillingPeriodImportedCall> BillingPeriodImportedCall_RebilledBillingRun_Records{get;set;}
	}
}
