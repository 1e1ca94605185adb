/*
 * Layers a parent-side view over the Display models. Each class here derives from the same-named
 * class in Unique.Lib.Model.Display, keeps that class's columns, and is marked ExplicitColumns and
 * DisplayModel again. Classes on the one side of a one-to-many link add IEnumerable properties for
 * their child rows. Each such property carries a ForeignKey naming the child table and the child
 * column that holds this row's GUID, plus Ignore so the list is not read as a column. Nothing here
 * loads or fills these lists, so they stay null until other code assigns them.
 */
using System.Collections.Generic;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	#region ReportConfigurationCombined
	/// <summary>
	/// Adds no members. The base must be written with its full namespace, because inside this
	/// namespace the bare name ReportConfigurationCombined would mean this class itself; the same
	/// holds for every class below. ReportConfigurationMain's lists name the Display type
	/// explicitly, so they hold Display objects, not this subclass.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ReportConfigurationCombined : Unique.Lib.Model.Display.ReportConfigurationCombined
	{
	}
	#endregion ReportConfigurationCombined

	#region ReportConfigurationMain
	/// <summary>
	/// Carries four child lists, all matched against this configuration's GUID.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ReportConfigurationMain : Unique.Lib.Model.Display.ReportConfigurationMain
	{
		/// <summary>
		/// Header rows whose ReportConfigurationGUID equals this configuration's GUID. The element
		/// is the plain Display class, so these rows carry no further child lists.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportConfigurationHeaderRow", TargetColumn = "ReportConfigurationGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BillingReportConfigurationHeaderRow> BillingReportConfigurationHeaderRowRecords { get; set; }

		/// <summary>
		/// Section rows matched the same way as the header rows above: through
		/// ReportConfigurationGUID in their own table.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportConfigurationSection", TargetColumn = "ReportConfigurationGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BillingReportConfigurationSection> BillingReportConfigurationSectionRecords { get; set; }

		/// <summary>
		/// This list and the next both read the ReportConfigurationCombined table, but through
		/// different columns. Here the match is on MasterReportConfigurationGUID, so the list holds
		/// combinations where this configuration is the master.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ReportConfigurationCombined", TargetColumn = "MasterReportConfigurationGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ReportConfigurationCombined> ReportConfigurationCombinedRecords { get; set; }

		/// <summary>
		/// Matches on SubReportConfigurationGUID instead, giving the combinations where this
		/// configuration is the sub report. The longer property name keeps it apart from the
		/// master-side list above.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ReportConfigurationCombined", TargetColumn = "SubReportConfigurationGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ReportConfigurationCombined> ReportConfigurationCombined_SubReportConfiguration_Records { get; set; } 
	}
	#endregion ReportConfigurationMain

	#region ReportDetail
	/// <summary>
	/// Adds a single child list of detail tables to the Display base.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ReportDetail : Unique.Lib.Model.Display.ReportDetail
	{
		/// <summary>
		/// TargetTable is the plural ReportDetailTables, while the element class is
		/// ReportDetailTable. TargetTable is a literal string naming the table, so renaming the
		/// class leaves it unchanged.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ReportDetailTables", TargetColumn = "ReportDetailGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ReportDetailTable> ReportDetailTableRecords { get; set; }       
	}
	#endregion ReportDetail

	#region ReportDetailTable
	/// <summary>
	/// ReportDetail's list names the Display type explicitly, so that list holds
	/// Display.ReportDetailTable objects rather than instances of this subclass.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ReportDetailTable : Unique.Lib.Model.Display.ReportDetailTable
	{
	}
	#endregion ReportDetailTable

	#region ReportTemplate

	/// <summary>
	/// Root of a template tree that nests two levels: template, then bands, then band fields.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ReportTemplate : Unique.Lib.Model.Display.ReportTemplate
	{
		/// <summary>
		/// ReportTemplateBand is written without namespace and resolves to the ParentDisplay class
		/// below, since the current namespace is searched before the using directive. Each band in
		/// this list can therefore hold its own ReportTemplateBandFieldRecords.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ReportTemplateBand", TargetColumn = "ReportTemplateGUID")]
		[NPoco.Ignore]
		public IEnumerable<ReportTemplateBand> ReportTemplateBandRecords { get; set; }
	}
	#endregion ReportTemplate

	#region ReportTemplateBand

	[ExplicitColumns, DisplayModel]
	public class ReportTemplateBand : Unique.Lib.Model.Display.ReportTemplateBand
	{
		/// <summary>
		/// Fields matched on ReportTemplateBandGUID. The element is the plain Display class, so
		/// fields are the innermost level of the template tree.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ReportTemplateBandField", TargetColumn = "ReportTemplateBandGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ReportTemplateBandField> ReportTemplateBandFieldRecords { get; set; }
	}
	#endregion ReportTemplateBand

	#region ReportTemplateBandField

	/// <summary>
	/// ReportTemplateBand's list names the Display type explicitly, so this subclass is not what
	/// that list holds.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ReportTemplateBandField : Unique.Lib.Model.Display.ReportTemplateBandField
	{
	}
	#endregion ReportTemplateBandField

	#region ResourceManagerMain
	/// <summary>
	/// Six child lists, all matched against this resource manager's GUID.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ResourceManagerMain : Unique.Lib.Model.Display.ResourceManagerMain
	{
		/// <summary>
		/// User_Main, Switch, Site, WorkProjectRMApproval and OrgDatum are written without
		/// namespace. Each binds to the ParentDisplay class of that name if one is declared in this
		/// namespace, and otherwise to the Display class.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "User_Main", TargetColumn = "ResourceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<User_Main> User_MainRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Switch", TargetColumn = "ResourceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<Switch> SwitchRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Site", TargetColumn = "ResourceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<Site> SiteRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProjectRMApproval", TargetColumn = "ResourceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<WorkProjectRMApproval> WorkProjectRMApprovalRecords { get; set; }

		/// <summary>
		/// Unlike the other lists in this class, the child table is RMSubscribers and its column is
		/// RMGuid. Both strings are used exactly as written.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "RMSubscribers", TargetColumn = "RMGuid")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.RMSubscriber> RMSubscriberRecords { get; set; }

		/// <summary>
		/// The table OrgData holds rows of type OrgDatum; as elsewhere, TargetTable names the
		/// table, not the class.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrgData", TargetColumn = "ResourceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<OrgDatum> OrgDatumRecords { get; set; }
	}
	#endregion ResourceManagerMain

	#region RMSubMain

	[ExplicitColumns, DisplayModel]
	public class RMSubMain : Unique.Lib.Model.Display.RMSubMain
	{
	}
	#endregion RMSubMain

	#region RMSubscriber

	/// <summary>
	/// ResourceManagerMain's RMSubscriberRecords names the Display class explicitly, so that list
	/// does not hold instances of this subclass.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class RMSubscriber : Unique.Lib.Model.Display.RMSubscriber
	{
	}
	#endregion RMSubscriber

	#region ScheduledSwitchRequest

	[ExplicitColumns, DisplayModel]
	public class ScheduledSwitchRequest : Unique.Lib.Model.Display.ScheduledSwitchRequest
	{
	}
	#endregion ScheduledSwitchRequest

	#region SecondaryDatabase

	[ExplicitColumns, DisplayModel]
	public class SecondaryDatabase : Unique.Lib.Model.Display.SecondaryDatabase
	{
	}
	#endregion SecondaryDatabase

	#region SecurityMonitor
	[ExplicitColumns, DisplayModel]
	public class SecurityMonitor : Unique.Lib.Model.Display.SecurityMonitor
	{
		/// <summary>
		/// Lock rows in RecordLocking whose SecurityMonitorGUID equals this monitor's GUID. The
		/// element is the plain Display class.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "RecordLocking", TargetColumn = "SecurityMonitorGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.RecordLocking> RecordLockingRecords { get; set; }

	}
	#endregion SecurityMonitor

	#region Segment

	[ExplicitColumns, DisplayModel]
	public class Segment : Unique.Lib.Model.Display.Segment
	{
		/// <summary>
		/// Reaches billed assignments through the association table, matched on SegmentGUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSegmentAssoc", TargetColumn = "SegmentGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentSegmentAssoc> BilledAssignmentSegmentAssocRecords { get; set; }

		/// <summary>
		/// The Assignment table is also listed from SetMain, matched on SetGUID. An assignment row
		/// that has both columns set therefore appears in a segment's list and in a set's list.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Assignment", TargetColumn = "SegmentGUID")]
		[NPoco.Ignore]
		public IEnumerable<Assignment> AssignmentRecords { get; set; }
	}
	#endregion Segment

	#region SegmentList

	[ExplicitColumns, DisplayModel]
	public class SegmentList : Unique.Lib.Model.Display.SegmentList
	{
	}
	#endregion SegmentList

	#region ServiceExceptionLog
	[ExplicitColumns, DisplayModel]
	public class ServiceExceptionLog : Unique.Lib.Model.Display.ServiceExceptionLog
	{
	} 
	#endregion ServiceExceptionLog

	#region ServiceManagerCancellation
	/// <summary>
	/// ServiceManagerConfiguration's cancellation list names the Display type explicitly, so it
	/// holds Display objects rather than this subclass.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerCancellation : Unique.Lib.Model.Display.ServiceManagerCancellation
	{
	} 
	#endregion ServiceManagerCancellation

	#region ServiceManagerConfiguration
	/// <summary>
	/// Five child lists, all matched against this configuration's GUID, though the child column
	/// name differs from table to table.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerConfiguration : Unique.Lib.Model.Display.ServiceManagerConfiguration
	{
		/// <summary>
		/// Most child tables here link through ServiceManagerGUID; the logging detail and off-time
		/// lists use other column names.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ServiceManagerCancellation", TargetColumn = "ServiceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ServiceManagerCancellation> ServiceManagerCancellationRecords { get; set; }

		/// <summary>
		/// The logging detail rows link through ServiceManagerLogGUID, yet the source is still this
		/// configuration's GUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ServiceManagerLoggingDetail", TargetColumn = "ServiceManagerLogGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ServiceManagerLoggingDetail> ServiceManagerLoggingDetailRecords { get; set; }

		/// <summary>
		/// Off-time rows link through ServiceGUID rather than ServiceManagerGUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ServiceManagerOffTime", TargetColumn = "ServiceGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ServiceManagerOffTime> ServiceManagerOffTimeRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ServiceManagerRunTime", TargetColumn = "ServiceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ServiceManagerRunTime> ServiceManagerRunTimeRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ServiceManagerStatus", TargetColumn = "ServiceManagerGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ServiceManagerStatus> ServiceManagerStatusRecords { get; set; } 
	}
	#endregion ServiceManagerConfiguration

	#region ServiceManagerLoggingDetail
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerLoggingDetail : Unique.Lib.Model.Display.ServiceManagerLoggingDetail
	{
	} 
	#endregion ServiceManagerLoggingDetail

	#region ServiceManagerOffTime
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerOffTime : Unique.Lib.Model.Display.ServiceManagerOffTime
	{
	} 
	#endregion ServiceManagerOffTime

	#region ServiceManagerPendingRunRequest
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerPendingRunRequest : Unique.Lib.Model.Display.ServiceManagerPendingRunRequest
	{
	} 
	#endregion ServiceManagerPendingRunRequest

	#region ServiceManagerRunTime
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerRunTime : Unique.Lib.Model.Display.ServiceManagerRunTime
	{
	} 
	#endregion ServiceManagerRunTime

	#region ServiceManagerStatus
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerStatus : Unique.Lib.Model.Display.ServiceManagerStatus
	{
	}
	#endregion ServiceManagerStatus

	#region ServiceManagerStatusView
	[ExplicitColumns, DisplayModel]
	public class ServiceManagerStatusView : Unique.Lib.Model.Display.ServiceManagerStatusView
	{
	}
	#endregion ServiceManagerStatusView

	#region ServiceProvider
	/// <summary>
	/// Two child lists, whose element types bind by the usual name lookup.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class ServiceProvider : Unique.Lib.Model.Display.ServiceProvider
	{
		/// <summary>
		/// CellPhoneMain links back through its Service_Provider column, and that column is matched
		/// against this provider's GUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CellPhoneMain", TargetColumn = "Service_Provider")]
		[NPoco.Ignore]
		public IEnumerable<CellPhoneMain> CellPhoneMainRecords { get; set; }

		/// <summary>
		/// Equipment service rows matched on ServiceProviderGUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceMain", TargetColumn = "ServiceProviderGUID")]
		[NPoco.Ignore]
		public IEnumerable<EquipmentServiceMain> EquipmentServiceMainRecords { get; set; }
	}
	#endregion ServiceProvider

	#region SessionStorage

	[ExplicitColumns, DisplayModel]
	public class SessionStorage : Unique.Lib.Model.Display.SessionStorage
	{
	}
	#endregion SessionStorage

	#region SetButton
	/// <summary>
	/// Seven child lists, all matched against this button's GUID, each through a SetButtonGUID
	/// column. Every element is a plain Display class except DirectoryLine, which binds by the
	/// usual name lookup.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetButton : Unique.Lib.Model.Display.SetButton
	{
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLine", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<DirectoryLine> DirectoryLineRecords { get; set; }

		/// <summary>
		/// TargetTable SetButtonBFTN matches its class name here, while several sibling tables
		/// below use plural table names.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButtonBFTN", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetButtonBFTN> SetButtonBFTNRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButtonFeatures", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetButtonFeature> SetButtonFeatureRecords { get; set; }

		/// <summary>
		/// SetButtonTempFeatureAdds is also listed from SetMain through SetMainGUID. A row with
		/// both columns set appears under its button and under its set.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButtonTempFeatureAdds", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetButtonTempFeatureAdd> SetButtonTempFeatureAddRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CallPickUpGroupMember", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CallPickUpGroupMember> CallPickUpGroupMemberRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSetButtonAssoc", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentSetButtonAssoc> BilledAssignmentSetButtonAssocRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "IntercomGroupMember", TargetColumn = "SetButtonGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.IntercomGroupMember> IntercomGroupMemberRecords { get; set; }
	}
	#endregion SetButton

	#region SetButtonBFTN

	/// <summary>
	/// SetButton's list names the Display type explicitly, so it holds Display.SetButtonBFTN
	/// objects, not this subclass.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetButtonBFTN : Unique.Lib.Model.Display.SetButtonBFTN
	{
	}
	#endregion SetButtonBFTN

	#region SetButtonFeature

	/// <summary>
	/// SetButton's SetButtonFeatureRecords names the Display type explicitly, so this subclass is
	/// not what that list holds.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetButtonFeature : Unique.Lib.Model.Display.SetButtonFeature
	{
	}
	#endregion SetButtonFeature

	#region SetButtonFeaturesDetailed
	[ExplicitColumns, DisplayModel]
	public class SetButtonFeaturesDetailed : Unique.Lib.Model.Display.SetButtonFeaturesDetailed
	{
	}
	#endregion SetButtonFeaturesDetailed

	#region SetButtonTempFeatureAdd

	[ExplicitColumns, DisplayModel]
	public class SetButtonTempFeatureAdd : Unique.Lib.Model.Display.SetButtonTempFeatureAdd
	{
	}
	#endregion SetButtonTempFeatureAdd

	#region SetDevice
	[ExplicitColumns, DisplayModel]
	public class SetDevice : Unique.Lib.Model.Display.SetDevice
	{
	}
	#endregion SetDevice

	#region SetDeviceByOwner

	[ExplicitColumns, DisplayModel]
	public class SetDeviceByOwner : Unique.Lib.Model.Display.SetDeviceByOwner
	{
	}
	#endregion SetDeviceByOwner

	#region SetFeaturesByButton

	[ExplicitColumns, DisplayModel]
	public class SetFeaturesByButton : Unique.Lib.Model.Display.SetFeaturesByButton
	{
	}
	#endregion SetFeaturesByButton

	#region SetMain

	/// <summary>
	/// Twelve child lists, all matched against this set's GUID. The child column varies by table
	/// (SetMainGUID, SetGUID, SetMainGuid, SetGuid), so the literal has to be checked against its
	/// table whenever a link is added or changed.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetMain : Unique.Lib.Model.Display.SetMain
	{
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetToSetMainAssoc", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.StandardSetToSetMainAssoc> StandardSetToSetMainAssocRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookModifyRequest", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PhoneBookModifyRequest> PhoneBookModifyRequestRecords { get; set; }

		/// <summary>
		/// SetButton resolves to the ParentDisplay class above, so each button here can carry its
		/// own seven child lists. This is the step that lets a SetTemplate reach buttons through
		/// its sets.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButton", TargetColumn = "SetGUID")]
		[NPoco.Ignore]
		public IEnumerable<SetButton> SetButtonRecords { get; set; }

		/// <summary>
		/// Same table as SetButton's temporary feature list, but matched here on SetMainGUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButtonTempFeatureAdds", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetButtonTempFeatureAdd> SetButtonTempFeatureAddRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetMainTempFeatureAdds", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetMainTempFeatureAdd> SetMainTempFeatureAddRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetNotes", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetNote> SetNoteRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentSetMainAssoc", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentSetMainAssoc> BilledAssignmentSetMainAssocRecords { get; set; }

		/// <summary>
		/// WorkPackage is written without namespace, so it binds to whichever of this namespace or
		/// Display declares it.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "SetMainGUID")]
		[NPoco.Ignore]
		public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipProjectItems", TargetColumn = "SetMainGuid")]
		[NPoco.Ignore]
		public IEnumerable<TDMToVoipProjectItem> TDMToVoipProjectItemRecords { get; set; }

		/// <summary>
		/// Assignments matched on SetGUID; the same table is reached from Segment through
		/// SegmentGUID.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Assignment", TargetColumn = "SetGUID")]
		[NPoco.Ignore]
		public IEnumerable<Assignment> AssignmentRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobSetDeviceAssoc", TargetColumn = "SetGuid")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobSetDeviceAssoc> PreventiveMaintenanceJobSetDeviceAssocRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaRegistration", TargetColumn = "SetMainGuid")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.AvayaRegistration> AvayaRegistrationRecords { get; set; }
	}
	#endregion SetMain

	#region SetMainScriptHistory

	[ExplicitColumns, DisplayModel]
	public class SetMainScriptHistory : Unique.Lib.Model.Display.SetMainScriptHistory
	{
	}
	#endregion SetMainScriptHistory

	#region SetMainScriptHistoryAssoc

	[ExplicitColumns, DisplayModel]
	public class SetMainScriptHistoryAssoc : Unique.Lib.Model.Display.SetMainScriptHistoryAssoc
	{
	}
	#endregion SetMainScriptHistoryAssoc

	#region SetMainTempFeatureAdd

	/// <summary>
	/// SetMain's SetMainTempFeatureAddRecords names the Display type explicitly, so this subclass
	/// is not what that list holds.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetMainTempFeatureAdd : Unique.Lib.Model.Display.SetMainTempFeatureAdd
	{
	}
	#endregion SetMainTempFeatureAdd

	#region SetMainToDirectoryLine

	[ExplicitColumns, DisplayModel]
	public class SetMainToDirectoryLine : Unique.Lib.Model.Display.SetMainToDirectoryLine
	{
	}
	#endregion SetMainToDirectoryLine

	#region SetManagement

	[ExplicitColumns, DisplayModel]
	public class SetManagement : Unique.Lib.Model.Display.SetManagement
	{
	}
	#endregion SetManagement

	#region SetManagementList

	[ExplicitColumns, DisplayModel]
	public class SetManagementList : Unique.Lib.Model.Display.SetManagementList
	{
	}
	#endregion SetManagementList

	#region SetNamesBySwitch

	[ExplicitColumns, DisplayModel]
	public class SetNamesBySwitch : Unique.Lib.Model.Display.SetNamesBySwitch
	{
	}
	#endregion SetNamesBySwitch

	#region SetNote

	/// <summary>
	/// SetMain's SetNoteRecords names the Display type explicitly, so it holds Display.SetNote
	/// objects rather than this subclass.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetNote : Unique.Lib.Model.Display.SetNote
	{
	}
	#endregion SetNote

	#region SetsBySwitch
	[ExplicitColumns, DisplayModel]
	public class SetsBySwitch : Unique.Lib.Model.Display.SetsBySwitch
	{
	}
	#endregion SetsBySwitch

	#region SetTemplate
	/// <summary>
	/// Top of the longest chain in this namespace: template, then sets, then buttons, then each
	/// button's feature and member lists.
	/// </summary>
	[ExplicitColumns, DisplayModel]
	public class SetTemplate : Unique.Lib.Model.Display.SetTemplate
	{
		/// <summary>
		/// SetMain resolves to the ParentDisplay class, so the sets loaded here can carry their own
		/// twelve lists. For example, template.SetMainRecords, then each set's SetButtonRecords,
		/// then each button's SetButtonFeatureRecords.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "SetTemplateGUID")]
		[NPoco.Ignore]
		public IEnumerable<SetMain> SetMainRecords { get; set; }

		/// <summary>
		/// SetTemplateButtonFeature resolves to the ParentDisplay class below, whose own list holds
		/// the decision rows for each template button feature.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplateButtonFeature", TargetColumn = "SetTemplateGUID")]
		[NPoco.Ignore]
		public IEnumerable<SetTemplateButtonFeature> SetTemplateButtonFeatureRecords { get; set; }

		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageSetAssoc", TargetColumn = "SetTemplateGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageSetAssoc> ConfigurationPackageSetAssocRecords { get; set; }
	}
	#endregion SetTemplate

	#region SetTemplateBtnFeatureDecision

	[ExplicitColumns, DisplayModel]
	public class SetTemplateBtnFeatureDecision : Unique.Lib.Model.Display.SetTemplateBtnFeatureDecision
	{
	}
	#endregion SetTemplateBtnFeatureDecision

	#region SetTemplateButtonFeature

	[ExplicitColumns, DisplayModel]
	public class SetTemplateButtonFeature : Unique.Lib.Model.Display.SetTemplateButtonFeature
	{
		/// <summary>
		/// Decision rows link through the shortened column SetTemplateBtnFeatureGUID. The element
		/// is the plain Display class, so decisions end this chain.
		/// </summary>
		[NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplateBtnFeatureDecision", TargetColumn = "SetTemplateBtnFeatureGUID")]
		[NPoco.Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SetTemplateBtnFeatureDecision> SetTemplateBtnFeatureDecisionRecords { get; set; }
	}
	#endregion SetTemplateButtonFeature
}
