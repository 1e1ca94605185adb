/*
 * Extends the Display job record with one collection for each child table whose rows point back at
 * this job's GUID. Each collection carries a ForeignKey attribute that names the target table and
 * the column in it that holds the job's GUID. Each is also marked [Ignore], which separates it
 * from the job's own columns so a loader can fill it on its own. Most children are flat Display
 * types. The process records use the ParentDisplay type, which has its own email-log collection,
 * so the job reaches a second level of children.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class PreventiveMaintenanceJobMain : Display.PreventiveMaintenanceJobMain
	{
		/// <summary>
		/// The property has no initializer, so it stays null rather than empty until a loader
		/// assigns it; the same holds for every collection here. This link uses
		/// PreventiveMaintenanceJobMainGUID, while the association tables below use
		/// PreventiveMaintenanceJobGUID. Each TargetColumn must match that table's real column name
		/// and does not follow one pattern.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceOrderTemplate",
					TargetColumn = "PreventiveMaintenanceJobMainGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceOrderTemplate> PreventiveMaintenanceOrderTemplateRecords { get; set; }

		/// <summary>
		/// This is the first of the association tables, which all refer back to the job through
		/// PreventiveMaintenanceJobGUID.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobAccountAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobAccountAssoc> PreventiveMaintenanceJobAccountAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobAS5300Assoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobAS5300Assoc> PreventiveMaintenanceJobAS5300AssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobAuthCodeAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobAuthCodeAssoc> PreventiveMaintenanceJobAuthCodeAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobBulkImportProjectAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobBulkImportProjectAssoc> PreventiveMaintenanceJobBulkImportProjectAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobCellPhoneAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobCellPhoneAssoc> PreventiveMaintenanceJobCellPhoneAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobCircuitAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobCircuitAssoc> PreventiveMaintenanceJobCircuitAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobCiscoAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobCiscoAssoc> PreventiveMaintenanceJobCiscoAssocRecords { get; set; }

		/// <summary>
		/// The target table carries a tbl prefix that its element type,
		/// Display.PreventiveMaintenanceJobEmail, does not. TargetTable names the database table,
		/// not the class.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "tblPreventiveMaintenanceJobEmail",
					TargetColumn = "PreventiveMaintenanceJobMainGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobEmail> PreventiveMaintenanceJobEmailRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobGeneralTaskAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobGeneralTaskAssoc> PreventiveMaintenanceJobGeneralTaskAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobHardwareAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobHardwareAssoc> PreventiveMaintenanceJobHardwareAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobLandRadioAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobLandRadioAssoc> PreventiveMaintenanceJobLandRadioAssocRecords { get; set; }

		/// <summary>
		/// This is the only collection here typed as a ParentDisplay class instead of a Display
		/// one. Each process record can therefore carry its own
		/// PreventiveMaintenanceJobProcessEmailLogRecords, linked by the process GUID.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "tblPreventiveMaintenanceJobProcessMain",
					TargetColumn = "PreventiveMaintenanceJobMainGUID")]
		[Ignore]
		public IEnumerable<PreventiveMaintenanceJobProcessMain> PreventiveMaintenanceJobProcessMainRecords { get; set; }

		/// <summary>
		/// Record-log rows link straight to this job's GUID through
		/// PreventiveMaintenanceJobMainGUID, so they are reached without going through the process
		/// records.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobProcessRecordLog",
					TargetColumn = "PreventiveMaintenanceJobMainGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobProcessRecordLog> PreventiveMaintenanceJobProcessRecordLogRecords { get; set; }

		/// <summary>
		/// This is another tbl-prefixed table keyed on PreventiveMaintenanceJobMainGUID, like the
		/// email and process tables.
		/// </summary>
		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "tblPreventiveMaintenanceJobSchedule",
					TargetColumn = "PreventiveMaintenanceJobMainGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobSchedule> PreventiveMaintenanceJobScheduleRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobSetDeviceAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobSetDeviceAssoc> PreventiveMaintenanceJobSetDeviceAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobStandardSetDeviceAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobStandardSetDeviceAssoc> PreventiveMaintenanceJobStandardSetDeviceAssocRecords { get; set; }

		[ForeignKey(
					SourceColumn = "GUID",
					TargetTable = "PreventiveMaintenanceJobSubscriberAssoc",
					TargetColumn = "PreventiveMaintenanceJobGUID")]
		[Ignore]
		public IEnumerable<Display.PreventiveMaintenanceJobSubscriberAssoc> PreventiveMaintenanceJobSubscriberAssocRecords { get; set; }
	}
}
