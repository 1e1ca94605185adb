/*
 * Layers a second set of display classes over those in Unique.Lib.Model.Display. Each class here
 * inherits the class of the same name in that namespace and repeats its ExplicitColumns and
 * DisplayModel attributes. No class here adds a Column attribute, so any mapped columns come from
 * the base class. Some classes add one-to-many collections, each tagged with ForeignKey naming the
 * parent's GUID column, the child table and the child column that holds that GUID, and marked
 * Ignore so NPoco leaves it out of the row mapping. Nothing in these classes fills the
 * collections, and an unset one stays null by default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.NPoco;
using Unique.Lib.Model;
using Unique.Lib.Model.Display;

#pragma warning disable 1591

namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Switch Sync Request
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncRequest : global::Unique.Lib.Model.Display.SwitchSyncRequest
	{


		/// <summary>
		/// Holds SwitchSyncRequestAssoc rows whose SwitchSyncRequestGUID equals this request's
		/// GUID. SystemDataChange reaches the same table through SystemDataChangeGUID, so each
		/// association row carries both a request GUID and a data-change GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncRequestAssoc", TargetColumn = "SwitchSyncRequestGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SwitchSyncRequestAssoc> SwitchSyncRequestAssocRecords { get; set; }


	}


	/// <summary>
	/// Switch Sync Request Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncRequestAssoc : global::Unique.Lib.Model.Display.SwitchSyncRequestAssoc
	{


	}


	/// <summary>
	/// Switch Sync Schedule
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncSchedule : global::Unique.Lib.Model.Display.SwitchSyncSchedule
	{


	}


	/// <summary>
	/// Switch Sync Schedule Detail
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncScheduleDetail : global::Unique.Lib.Model.Display.SwitchSyncScheduleDetail
	{


	}


	/// <summary>
	/// Switch Sync Schedule Last Runtime
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncScheduleLastRuntime : global::Unique.Lib.Model.Display.SwitchSyncScheduleLastRuntime
	{


	}


	/// <summary>
	/// Switch Sync Schedule Main
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncScheduleMain : global::Unique.Lib.Model.Display.SwitchSyncScheduleMain
	{


		/// <summary>
		/// Holds detail rows whose SwitchSyncScheduleMainGUID matches this schedule's GUID. The
		/// element type is the Display base class, not the ParentDisplay subclass of the same name
		/// declared in this file.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncScheduleDetail", TargetColumn = "SwitchSyncScheduleMainGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SwitchSyncScheduleDetail> SwitchSyncScheduleDetailRecords { get; set; }

		/// <summary>
		/// The child column here is SwitchSyncScheduleGUID, not SwitchSyncScheduleMainGUID as on
		/// the detail table above. Each string must name the column that the target table actually
		/// has.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncScheduleLastRuntime", TargetColumn = "SwitchSyncScheduleGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SwitchSyncScheduleLastRuntime> SwitchSyncScheduleLastRuntimeRecords { get; set; }


	}


	/// <summary>
	/// Switch Sync Script Arg
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncScriptArg : global::Unique.Lib.Model.Display.SwitchSyncScriptArg
	{


	}


	/// <summary>
	/// Switch Sync Set Device Button List
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncSetDeviceButtonList : global::Unique.Lib.Model.Display.SwitchSyncSetDeviceButtonList
	{


	}


	/// <summary>
	/// Switch Sync Set Device List
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncSetDeviceList : global::Unique.Lib.Model.Display.SwitchSyncSetDeviceList
	{


	}


	/// <summary>
	/// Switch Sync Weekly
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncWeekly : global::Unique.Lib.Model.Display.SwitchSyncWeekly
	{


	}


	/// <summary>
	/// Switch Sync Yearly
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchSyncYearly : global::Unique.Lib.Model.Display.SwitchSyncYearly
	{


	}


	/// <summary>
	/// Switch Warm Line Index
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SwitchWarmLineIndex : global::Unique.Lib.Model.Display.SwitchWarmLineIndex
	{


	}


	/// <summary>
	/// System Active Record
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemActiveRecord : global::Unique.Lib.Model.Display.SystemActiveRecord
	{


	}


	/// <summary>
	/// System Appointment Schedule
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemAppointmentSchedule : global::Unique.Lib.Model.Display.SystemAppointmentSchedule
	{


	}


	/// <summary>
	/// System Bulk Edit
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemBulkEdit : global::Unique.Lib.Model.Display.SystemBulkEdit
	{


		/// <summary>
		/// Holds pending edits keyed by SystemBulkEditGUID. SystemRecordReference also reaches
		/// SystemPendingEdit, through SystemRecordReferenceGUID, so the same pending edit row can
		/// appear under a bulk edit and under a record reference.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemPendingEdit", TargetColumn = "SystemBulkEditGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemPendingEdit> SystemPendingEditRecords { get; set; }

		/// <summary>
		/// Holds association rows whose SystemBulkEditGUID equals this bulk edit's GUID.
		/// SystemDataChange declares the matching collection over the same table through
		/// SystemDataChangeGUID, which gives the other side of each link.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkEditDataChangeAssoc", TargetColumn = "SystemBulkEditGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.BulkEditDataChangeAssoc> BulkEditDataChangeAssocRecords { get; set; }


	}


	/// <summary>
	/// System Data Change
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemDataChange : global::Unique.Lib.Model.Display.SystemDataChange
	{


		/// <summary>
		/// All six collections on this class use GUID as the source and SystemDataChangeGUID as the
		/// target column; only the target table changes. A new child collection would follow the
		/// same three-part pattern.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DeleteRefDataChangeAssoc", TargetColumn = "SystemDataChangeGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.DeleteRefDataChangeAssoc> DeleteRefDataChangeAssocRecords { get; set; }

		/// <summary>
		/// Holds SwitchSyncHistoryChangeAssoc rows whose SystemDataChangeGUID equals this change's
		/// GUID. Because of Ignore, it takes no part in the columns NPoco maps for
		/// SystemDataChange.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncHistoryChangeAssoc", TargetColumn = "SystemDataChangeGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SwitchSyncHistoryChangeAssoc> SwitchSyncHistoryChangeAssocRecords { get; set; }

		/// <summary>
		/// This is the reverse side of the link declared on SwitchSyncRequest. That class matches
		/// SwitchSyncRequestGUID, while this one matches SystemDataChangeGUID on the same
		/// association table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncRequestAssoc", TargetColumn = "SystemDataChangeGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SwitchSyncRequestAssoc> SwitchSyncRequestAssocRecords { get; set; }

		/// <summary>
		/// This is the reverse side of the collection on SystemBulkEdit, matching the same
		/// BulkEditDataChangeAssoc table through its SystemDataChangeGUID column instead of
		/// SystemBulkEditGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkEditDataChangeAssoc", TargetColumn = "SystemDataChangeGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.BulkEditDataChangeAssoc> BulkEditDataChangeAssocRecords { get; set; }

		/// <summary>
		/// For a change with GUID G, this lists every SystemDataChangeDetail row whose
		/// SystemDataChangeGUID is G. If nothing assigns it, the auto-property keeps its default of
		/// null, not an empty sequence.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemDataChangeDetail", TargetColumn = "SystemDataChangeGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemDataChangeDetail> SystemDataChangeDetailRecords { get; set; }

		/// <summary>
		/// Holds sync errors recorded against this change, matched from this change's GUID to
		/// SystemDataChangeGUID in SystemDataChangeSyncError.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemDataChangeSyncError", TargetColumn = "SystemDataChangeGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemDataChangeSyncError> SystemDataChangeSyncErrorRecords { get; set; }


	}


	/// <summary>
	/// System Data Change Detail
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemDataChangeDetail : global::Unique.Lib.Model.Display.SystemDataChangeDetail
	{


	}


	/// <summary>
	/// System Data Change Sync Error
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemDataChangeSyncError : global::Unique.Lib.Model.Display.SystemDataChangeSyncError
	{


	}


	/// <summary>
	/// System Deleted Record Change
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemDeletedRecordChange : global::Unique.Lib.Model.Display.SystemDeletedRecordChange
	{


	}


	/// <summary>
	/// System Deleted Record Reference
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemDeletedRecordReference : global::Unique.Lib.Model.Display.SystemDeletedRecordReference
	{


		/// <summary>
		/// Holds deleted-record changes whose SystemDeletedRecordReferenceGUID equals this
		/// reference's GUID. The element type is the Display base class rather than the
		/// ParentDisplay subclass declared above.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemDeletedRecordChange", TargetColumn = "SystemDeletedRecordReferenceGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemDeletedRecordChange> SystemDeletedRecordChangeRecords { get; set; }


	}


	/// <summary>
	/// System GUID Setting
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemGUIDSetting : global::Unique.Lib.Model.Display.SystemGUIDSetting
	{


	}


	/// <summary>
	/// System Metadata Association
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataAssociation : global::Unique.Lib.Model.Display.SystemMetadataAssociation
	{


	}


	/// <summary>
	/// System Metadata Association Pending
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataAssociationPending : global::Unique.Lib.Model.Display.SystemMetadataAssociationPending
	{


	}


	/// <summary>
	/// System Metadata File History
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataFileHistory : global::Unique.Lib.Model.Display.SystemMetadataFileHistory
	{


	}


	/// <summary>
	/// System Metadata File History Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataFileHistoryAssoc : global::Unique.Lib.Model.Display.SystemMetadataFileHistoryAssoc
	{


	}


	/// <summary>
	/// System Metadata History
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataHistory : global::Unique.Lib.Model.Display.SystemMetadataHistory
	{


		/// <summary>
		/// Holds file-history association rows keyed by SystemMetadataHistoryGUID.
		/// SystemMetadataImportFile reads the same table through SystemMetadataImportFileGUID, so
		/// each association row ties a history entry to an import file.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemMetadataFileHistoryAssoc", TargetColumn = "SystemMetadataHistoryGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemMetadataFileHistoryAssoc> SystemMetadataFileHistoryAssocRecords { get; set; }


	}


	/// <summary>
	/// System Metadata Import File
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataImportFile : global::Unique.Lib.Model.Display.SystemMetadataImportFile
	{


		/// <summary>
		/// The child column here is MetaFileImportGUID rather than a name formed from the class
		/// name. DbToolSQLSyntax below is matched on a column with the same name.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemMetadataMainPending", TargetColumn = "MetaFileImportGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemMetadataMainPending> SystemMetadataMainPendingRecords { get; set; }

		/// <summary>
		/// Holds SQL syntax rows whose MetaFileImportGUID equals this import file's GUID. They
		/// share that column name with SystemMetadataMainPending but live in a different table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DbToolSQLSyntax", TargetColumn = "MetaFileImportGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.DbToolSQLSyntax> DbToolSQLSyntaxRecords { get; set; }

		/// <summary>
		/// This is the other side of the association declared on SystemMetadataHistory, matching
		/// SystemMetadataImportFileGUID on the same SystemMetadataFileHistoryAssoc table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemMetadataFileHistoryAssoc", TargetColumn = "SystemMetadataImportFileGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemMetadataFileHistoryAssoc> SystemMetadataFileHistoryAssocRecords { get; set; }


	}


	/// <summary>
	/// System Metadata Last Run Date
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataLastRunDate : global::Unique.Lib.Model.Display.SystemMetadataLastRunDate
	{


	}


	/// <summary>
	/// System Metadata Library
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataLibrary : global::Unique.Lib.Model.Display.SystemMetadataLibrary
	{


	}


	/// <summary>
	/// System Metadata Main
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataMain : global::Unique.Lib.Model.Display.SystemMetadataMain
	{


	}


	/// <summary>
	/// System Metadata Main Pending
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataMainPending : global::Unique.Lib.Model.Display.SystemMetadataMainPending
	{


	}


	/// <summary>
	/// System Metadata Menu Report Configuration
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataMenuReportConfiguration : global::Unique.Lib.Model.Display.SystemMetadataMenuReportConfiguration
	{


	}


	/// <summary>
	/// System Metadata Profile Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataProfileAssoc : global::Unique.Lib.Model.Display.SystemMetadataProfileAssoc
	{


	}


	/// <summary>
	/// System Metadata User Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemMetadataUserAssoc : global::Unique.Lib.Model.Display.SystemMetadataUserAssoc
	{


	}


	/// <summary>
	/// System New Record Reference
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemNewRecordReference : global::Unique.Lib.Model.Display.SystemNewRecordReference
	{


		/// <summary>
		/// Holds pending-new rows whose SystemNewRecordReferenceGUID equals this reference's GUID,
		/// typed as the Display base class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemPendingNew", TargetColumn = "SystemNewRecordReferenceGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemPendingNew> SystemPendingNewRecords { get; set; }


	}


	/// <summary>
	/// System Pending Edit
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemPendingEdit : global::Unique.Lib.Model.Display.SystemPendingEdit
	{


	}


	/// <summary>
	/// System Pending New
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemPendingNew : global::Unique.Lib.Model.Display.SystemPendingNew
	{


	}


	/// <summary>
	/// System Recent List
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemRecentList : global::Unique.Lib.Model.Display.SystemRecentList
	{


	}


	/// <summary>
	/// System Record Reference
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemRecordReference : global::Unique.Lib.Model.Display.SystemRecordReference
	{


		/// <summary>
		/// Holds pending edits matched through SystemRecordReferenceGUID. This is the same
		/// SystemPendingEdit table that SystemBulkEdit reads through SystemBulkEditGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemPendingEdit", TargetColumn = "SystemRecordReferenceGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemPendingEdit> SystemPendingEditRecords { get; set; }

		/// <summary>
		/// SystemRelatedRecord is joined twice from this class. This collection matches
		/// ParentRecordGUID, so it holds the rows in which this record is the parent.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemRelatedRecord", TargetColumn = "ParentRecordGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemRelatedRecord> SystemRelatedRecordRecords { get; set; }

		/// <summary>
		/// This second join on the same table matches ChildRecordGUID, and the _ChildRecord_ in the
		/// name keeps it apart from the collection above. For example, a row with ParentRecordGUID
		/// G and ChildRecordGUID H appears in the parent collection of record G and in this
		/// collection of record H.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemRelatedRecord", TargetColumn = "ChildRecordGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemRelatedRecord> SystemRelatedRecord_ChildRecord_Records { get; set; }

		/// <summary>
		/// The unqualified SystemDataChange binds to the ParentDisplay class in this namespace,
		/// because C# searches the enclosing namespace before the using directives. Each item
		/// therefore also carries that class's six child collections.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemDataChange", TargetColumn = "SystemRecordReferenceGUID")]
		[Ignore]
		public IEnumerable<SystemDataChange> SystemDataChangeRecords { get; set; }

		
	}


	/// <summary>
	/// System Related Record
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemRelatedRecord : global::Unique.Lib.Model.Display.SystemRelatedRecord
	{


	}


	/// <summary>
	/// System Setting
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemSetting : global::Unique.Lib.Model.Display.SystemSetting
	{


	}


	/// <summary>
	/// System Task List Group
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemTaskListGroup : global::Unique.Lib.Model.Display.SystemTaskListGroup
	{


		/// <summary>
		/// TargetTable is the plural SystemTaskListTasks while the element type is the singular
		/// SystemTaskListTask. The string names the table and does not follow the class name.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SystemTaskListTasks", TargetColumn = "TaskGroupGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.SystemTaskListTask> SystemTaskListTaskRecords { get; set; }


	}


	/// <summary>
	/// System Task List Task
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemTaskListTask : global::Unique.Lib.Model.Display.SystemTaskListTask
	{


	}


	/// <summary>
	/// System User Monitor
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class SystemUserMonitor : global::Unique.Lib.Model.Display.SystemUserMonitor
	{


	}


	/// <summary>
	/// TCO Association Detail
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOAssociationDetail : global::Unique.Lib.Model.Display.TCOAssociationDetail
	{


	}


	/// <summary>
	/// TCO Customer Code Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOCustomerCodeAssoc : global::Unique.Lib.Model.Display.TCOCustomerCodeAssoc
	{


	}


	/// <summary>
	/// TCO Direct Account Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCODirectAccountAssoc : global::Unique.Lib.Model.Display.TCODirectAccountAssoc
	{


	}


	/// <summary>
	/// TCO Group User Assoc
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOGroupUserAssoc : global::Unique.Lib.Model.Display.TCOGroupUserAssoc
	{


	}


	/// <summary>
	/// TCO Main
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOMain : global::Unique.Lib.Model.Display.TCOMain
	{


		/// <summary>
		/// TCOMain declares thirteen child collections, all sourced from GUID. The target column is
		/// written TCOGUID on some tables and TCOGuid on others, and each string is kept as written
		/// for its table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "OrgTCOAssoc", TargetColumn = "TCOGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.OrgTCOAssoc> OrgTCOAssocRecords { get; set; }

		/// <summary>
		/// Holds assigned control numbers whose TCOGuid column equals this TCO's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumbersAssigned", TargetColumn = "TCOGuid")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.ControlNumbersAssigned> ControlNumbersAssignedRecords { get; set; }
		
		/// <summary>
		/// Holds users matched on SubscriberManagerGUID rather than a column named after the TCO.
		/// User_Main, SetMain, Circuit, WorkProject and Segment are written without a namespace, so
		/// which class they bind to depends on name lookup in this namespace first and then in the
		/// using directives.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "User_Main", TargetColumn = "SubscriberManagerGUID")]
		[Ignore]
		public IEnumerable<User_Main> User_MainRecords { get; set; }
		
		/// <summary>
		/// Holds SetMain rows whose TCOGuid equals this TCO's GUID. The element type is
		/// unqualified, as described for User_Main above.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "TCOGuid")]
		[Ignore]
		public IEnumerable<SetMain> SetMainRecords { get; set; }

		/// <summary>
		/// Holds customer-code associations for this TCO, typed as the Display base class rather
		/// than the ParentDisplay subclass declared in this file.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TCOCustomerCodeAssoc", TargetColumn = "TCOGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TCOCustomerCodeAssoc> TCOCustomerCodeAssocRecords { get; set; }
		/// <summary>
		/// Holds billing report templates whose TCOGuid matches this TCO's GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportTemplate", TargetColumn = "TCOGuid")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.BillingReportTemplate> BillingReportTemplateRecords { get; set; }

		/// <summary>
		/// Holds direct-account associations matched on TCOGUID, typed as the Display base class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TCODirectAccountAssoc", TargetColumn = "TCOGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TCODirectAccountAssoc> TCODirectAccountAssocRecords { get; set; }

		/// <summary>
		/// Holds group-user associations matched on TCOGUID, typed as the Display base class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TCOGroupUserAssoc", TargetColumn = "TCOGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TCOGroupUserAssoc> TCOGroupUserAssocRecords { get; set; }

		/// <summary>
		/// The table name is the plural TCOSubscribers, while the element type is the singular
		/// TCOSubscriber.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TCOSubscribers", TargetColumn = "TCOGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TCOSubscriber> TCOSubscriberRecords { get; set; }

		/// <summary>
		/// Holds circuits whose TCOGuid equals this TCO's GUID. The element type is unqualified, so
		/// it binds by the same lookup rule as User_Main.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Circuit", TargetColumn = "TCOGuid")]
		[Ignore]
		public IEnumerable<Circuit> CircuitRecords { get; set; }
		/// <summary>
		/// Holds work projects whose TCOGuid equals this TCO's GUID, with the element type
		/// unqualified.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "TCOGuid")]
		[Ignore]
		public IEnumerable<WorkProject> WorkProjectRecords { get; set; }
		/// <summary>
		/// Holds segments whose TCOGuid equals this TCO's GUID, with the element type unqualified.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Segment", TargetColumn = "TCOGuid")]
		[Ignore]
		public IEnumerable<Segment> SegmentRecords { get; set; }
		/// <summary>
		/// Holds control-number billing associations matched on TCOGUID in upper case, unlike the
		/// TCOGuid used by the Circuit, WorkProject and Segment collections just above.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumberBillingAssoc", TargetColumn = "TCOGUID")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.ControlNumberBillingAssoc> ControlNumberBillingAssocRecords { get; set; }

	}


	/// <summary>
	/// TCO Org Account View
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOOrgAccountView : global::Unique.Lib.Model.Display.TCOOrgAccountView
	{


	}


	/// <summary>
	/// TCO Sub Main
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOSubMain : global::Unique.Lib.Model.Display.TCOSubMain
	{


	}


	/// <summary>
	/// TCO Subscriber By Account
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOSubscriberByAccount : global::Unique.Lib.Model.Display.TCOSubscriberByAccount
	{


	}


	/// <summary>
	/// TCO Subscriber
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TCOSubscriber : global::Unique.Lib.Model.Display.TCOSubscriber
	{


	}


	/// <summary>
	/// TDM To Voip Association Item
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TDMToVoipAssociationItem : global::Unique.Lib.Model.Display.TDMToVoipAssociationItem
	{


	}


	/// <summary>
	/// TDM To Voip Association Main
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TDMToVoipAssociationMain : global::Unique.Lib.Model.Display.TDMToVoipAssociationMain
	{


		/// <summary>
		/// The table name is the plural TDMToVoipAssociationItems and the child column ends in
		/// Guid, not GUID. Both strings are kept as written.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipAssociationItems", TargetColumn = "TDMToVoipAssociationMainGuid")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TDMToVoipAssociationItem> TDMToVoipAssociationItemRecords { get; set; }


	}


	/// <summary>
	/// TDM To Voip Lookup Item
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TDMToVoipLookupItem : global::Unique.Lib.Model.Display.TDMToVoipLookupItem
	{


	}


	/// <summary>
	/// TDM To Voip Lookup Main
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TDMToVoipLookupMain : global::Unique.Lib.Model.Display.TDMToVoipLookupMain
	{


		/// <summary>
		/// The unqualified TDMToVoipAssociationMain binds to the ParentDisplay class declared
		/// above. Each item therefore carries its own item collection, which nests two levels from
		/// a lookup main to its association mains and then to their items.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipAssociationMain", TargetColumn = "LookupMainGuid")]
		[Ignore]
		public IEnumerable<TDMToVoipAssociationMain> TDMToVoipAssociationMainRecords { get; set; }

		/// <summary>
		/// Holds lookup items whose TDMToVoipLookupMainGuid equals this lookup's GUID, typed as the
		/// Display base class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipLookupItems", TargetColumn = "TDMToVoipLookupMainGuid")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TDMToVoipLookupItem> TDMToVoipLookupItemRecords { get; set; }


	}


	/// <summary>
	/// TDM To Voip Project Error
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TDMToVoipProjectError : global::Unique.Lib.Model.Display.TDMToVoipProjectError
	{


	}


	/// <summary>
	/// TDM To Voip Project Item
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TDMToVoipProjectItem : global::Unique.Lib.Model.Display.TDMToVoipProjectItem
	{


		/// <summary>
		/// Holds errors for this project item, matched from its GUID to ProjectItemGuid in the
		/// plural TDMToVoipProjectErrors table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipProjectErrors", TargetColumn = "ProjectItemGuid")]
		[Ignore]
		public IEnumerable<global::Unique.Lib.Model.Display.TDMToVoipProjectError> TDMToVoipProjectErrorRecords { get; set; }


	}


	/// <summary>
	/// TDM To Voip Project Items All Data
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class TdmToVoipProjectItemsAllDatum : global::Unique.Lib.Model.Display.TdmToVoipProjectItemsAllDatum
	{


	}


}

#pragma warning restore 1591
