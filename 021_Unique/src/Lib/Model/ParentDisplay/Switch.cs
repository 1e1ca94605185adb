/*
 * Extends the display model of a switch with one collection per related table whose rows point
 * back to the switch. A single object can then carry the switch row together with its related
 * rows. Each collection property has two attributes. The first is a ForeignKey attribute that
 * names the switch's GUID column as the source, plus a target table and column. The second is
 * Ignore, which keeps the collection apart from the switch's own columns. The class holds no
 * logic: nothing here loads, filters or caches the collections. Each one starts out null, as an
 * auto-property with no initializer, until other code assigns it.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// The class gets all its row columns from the Display switch it derives from and only adds
	/// relations. The base type is written in full because, inside this class declaration, the bare
	/// name Switch would bind to this class itself.
	/// </summary>
	[ExplicitColumns]
	[DisplayModel]
	public class Switch : Unique.Lib.Model.Display.Switch
	{
		/// <summary>
		/// Pattern for all the relations below: the switch's GUID value is matched against
		/// TargetColumn in TargetTable. A CiscoPresenceGroup row whose SwitchGUID equals this
		/// switch's GUID belongs in this collection. The element type is unqualified, so C# looks
		/// it up first in Unique.Lib.Model.ParentDisplay, then in Unique.Lib.Model, Unique.Lib and
		/// Unique, and in the imported Unique.Lib.NPoco. It cannot bind to a
		/// Unique.Lib.Model.Display type, since that namespace neither encloses this one nor is
		/// imported.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPresenceGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoPresenceGroup> CiscoPresenceGroupRecords { get; set; }
		/// <summary>
		/// Where the element type must be the Display class, it is spelled out in full, as here.
		/// Removing the namespace prefix would change which class the collection holds, or stop it
		/// compiling, by the lookup rule noted on the first relation.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSync_EWSD_SetDevice", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSync_EWSD_SetDevice> SwitchSync_EWSD_SetDeviceRecords { get; set; }
		/// <summary>
		/// This hunt-group table is separate from SwitchHuntGroup further down. Each table has its
		/// own property, and nothing here combines the two.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroupHiPath", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchHuntGroupHiPath> SwitchHuntGroupHiPathRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCommonDeviceConfiguration", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoCommonDeviceConfiguration> CiscoCommonDeviceConfigurationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCommonPhoneProfile", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoCommonPhoneProfile> CiscoCommonPhoneProfileRecords { get; set; }
		/// <summary>
		/// The target column here is RelatedSwitchGUID, so FeatureKeyMap rows are matched on that
		/// column. Apart from the two TDMToVoipAssociationMain relations, it is the only target
		/// column not spelled SwitchGUID or SwitchGuid.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "FeatureKeyMap", TargetColumn = "RelatedSwitchGUID")]
		[Ignore]
		public IEnumerable<FeatureKeyMap> FeatureKeyMapRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoConfidentialAccessLevel", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoConfidentialAccessLevel> CiscoConfidentialAccessLevelRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCtiRoutePoint", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoCtiRoutePoint> CiscoCtiRoutePointRecords { get; set; }
		/// <summary>
		/// TargetTable holds the database name Switch_Line_Class_Code, which differs from the
		/// element type name SwitchLineClassCode. Renaming the class leaves the relation pointing
		/// at the same table; the string changes only if the table itself does.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Switch_Line_Class_Code", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchLineClassCode> SwitchLineClassCodeRecords { get; set; }
		/// <summary>
		/// This target column is written SwitchGuid, not SwitchGUID, as are those for
		/// FeaturePackages, CiscoAlwaysSync, AvayaPhone, CiscoPhoneModel and CiscoPhoneTemplate.
		/// The spelling is kept per table, so a new relation copied from a neighbour should not
		/// take on its column spelling without checking the target table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_Data_Change", TargetColumn = "SwitchGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDataChange> CiscoDataChangeRecords { get; set; }
		/// <summary>
		/// The property type is IEnumerable, so callers can only enumerate it; changing the set
		/// means assigning a new sequence. If the assigned sequence is deferred, each enumeration
		/// may redo the work behind it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncHistory", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchSyncHistory> SwitchSyncHistoryRecords { get; set; }
		/// <summary>
		/// Table and element type share the name SwitchMemory, but the type is the Display one,
		/// chosen by the full qualification.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchMemory", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchMemory> SwitchMemoryRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoServicesProvisioning", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoServicesProvisioning> CiscoServicesProvisioningRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardButtonCALTETIXStationAddressAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.StandardButtonCALTETIXStationAddressAssoc> StandardButtonCALTETIXStationAddressAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchPackageAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchPackageAssoc> SwitchPackageAssocRecords { get; set; }
		/// <summary>
		/// The table is FeaturePackages (plural) while the element type is FeaturePackage, and its
		/// target column uses the SwitchGuid spelling.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "FeaturePackages", TargetColumn = "SwitchGuid")]
		[Ignore]
		public IEnumerable<FeaturePackage> FeaturePackageRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoSingleButtonBarge", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoSingleButtonBarge> CiscoSingleButtonBargeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncImportLog", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSyncImportLog> SwitchSyncImportLogRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDevicePool", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoDevicePool> CiscoDevicePoolRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncLog", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchSyncLog> SwitchSyncLogRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoSoftKeyTemplate", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoSoftKeyTemplate> CiscoSoftKeyTemplateRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectoryCiscoDirectoryAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.StandardDirectoryCiscoDirectoryAssoc> StandardDirectoryCiscoDirectoryAssocRecords { get; set; }
		/// <summary>
		/// SwitchSyncLog_EWSD is a different table from SwitchSyncLog above. The two collections
		/// hold separate rows even though both match on SwitchGUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncLog_EWSD", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSyncLog_EWSD> SwitchSyncLog_EWSDRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectoryCALTETIXAddressAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.StandardDirectoryCALTETIXAddressAssoc> StandardDirectoryCALTETIXAddressAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceSecurityProfile", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceSecurityProfile> CiscoDeviceSecurityProfileRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncProject", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchSyncProject> SwitchSyncProjectRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDirectory", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoDirectory> CiscoDirectoryRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchPortCaptureMain", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchPortCaptureMain> SwitchPortCaptureMainRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CallPickUpGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CallPickUpGroup> CallPickUpGroupRecords { get; set; }
		/// <summary>
		/// The table name DirectoryLineProperties is plural while the type DirectoryLineProperty is
		/// singular. TargetTable must name the table as it exists, not as the class is named.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoUserLocale", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoUserLocale> CiscoUserLocaleRecords { get; set; }
		/// <summary>
		/// Each property name is the element type name plus Records, so SetMain gives
		/// SetMainRecords. The only exception is the second TDMToVoipAssociationMain relation,
		/// which needs a distinct name because the first already takes the plain one.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SetMain> SetMainRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDnDIncomingCallAlert", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoDnDIncomingCallAlert> CiscoDnDIncomingCallAlertRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchRefresh", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchRefresh> SwitchRefreshRecords { get; set; }
		/// <summary>
		/// The table Profile_Switch_Associations maps to the type ProfileSwitchAssoc; the two names
		/// differ in both underscores and abbreviation.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Profile_Switch_Associations", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<ProfileSwitchAssoc> ProfileSwitchAssocRecords { get; set; }
		/// <summary>
		/// This table name contains a space, so any SQL text built from TargetTable has to delimit
		/// it as an identifier, for example in brackets or double quotes. Otherwise the statement
		/// will not parse.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Switch Reports", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchReport> SwitchReportRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDnDOption", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoDnDOption> CiscoDnDOptionRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncRequest", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchSyncRequest> SwitchSyncRequestRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PortGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<PortGroup> PortGroupRecords { get; set; }
		/// <summary>
		/// SwitchReports_EWSD_RemoteDN and SwitchReports_EWSD_SetDevice below are tables of their
		/// own, distinct from "Switch Reports". Each attribute names a single table, so these
		/// collections never mix rows from that one.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchReports_EWSD_RemoteDN", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchReports_EWSD_RemoteDN> SwitchReports_EWSD_RemoteDNRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchReports_EWSD_SetDevice", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchReports_EWSD_SetDevice> SwitchReports_EWSD_SetDeviceRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchRequest", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchRequest> SwitchRequestRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXAddress", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXAddress> CALTETIXAddressRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "PortImport", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.PortImport> PortImportRecords { get; set; }
		/// <summary>
		/// CallRecord and CallRecordArchive further down are two tables with two collections.
		/// Nothing in this class merges them, so a caller wanting both sets reads both properties.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CallRecord> CallRecordRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoExtensionMobilityLogin", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoExtensionMobilityLogin> CiscoExtensionMobilityLoginRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncSchedule", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSyncSchedule> SwitchSyncScheduleRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanListing", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<NumberPlanListing> NumberPlanListingRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplate", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SetTemplate> SetTemplateRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoGateway", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoGateway> CiscoGatewayRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_CallPricingSwitchAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.UCE_CallPricingSwitchAssoc> UCE_CallPricingSwitchAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchAction", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchAction> SwitchActionRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXDevice", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXDevice> CALTETIXDeviceRecords { get; set; }
		/// <summary>
		/// SwitchSyncScheduleMain is a separate table from SwitchSyncSchedule above. Its element
		/// type is unqualified, while the other's is the Display class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncScheduleMain", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchSyncScheduleMain> SwitchSyncScheduleMainRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchCard", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchCard> SwitchCardRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXEmergencyGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXEmergencyGroup> CALTETIXEmergencyGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoGeolocation", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoGeolocation> CiscoGeolocationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXLan", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXLan> CALTETIXLanRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoHoldMOHAudioSource", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoHoldMOHAudioSource> CiscoHoldMOHAudioSourceRecords { get; set; }
		/// <summary>
		/// The underscored table Work_Order_Main maps to the type WorkOrderMain.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<WorkOrderMain> WorkOrderMainRecords { get; set; }
		/// <summary>
		/// Table names mix underscored and run-together forms even for related concepts: this one
		/// is Switch_Class_Of_Restriction, while SwitchClassOfService below has no underscores.
		/// Copy TargetTable from the database, not from a sibling attribute.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Switch_Class_Of_Restriction", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchClassOfRestriction> SwitchClassOfRestrictionRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "NumberPlanSwitchAssociation", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.NumberPlanSwitchAssociation> NumberPlanSwitchAssociationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXPickupGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXPickupGroup> CALTETIXPickupGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Building", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Building> BuildingRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetDevice", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<StandardSetDevice> StandardSetDeviceRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_DigitsToAdd", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<UCE_DigitsToAdd> UCE_DigitsToAddRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchWarmLineIndex", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchWarmLineIndex> SwitchWarmLineIndexRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchClassOfService", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchClassOfService> SwitchClassOfServiceRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXProfile", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXProfile> CALTETIXProfileRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoKeySize", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoKeySize> CiscoKeySizeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetCALTETIXStationAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.StandardSetCALTETIXStationAssoc> StandardSetCALTETIXStationAssocRecords { get; set; }
		/// <summary>
		/// TDMToVoipAssociationMain refers to a switch in two columns, so it is mapped twice. This
		/// relation collects rows whose From_SwitchGuid is this switch.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipAssociationMain", TargetColumn = "From_SwitchGuid")]
		[Ignore]
		public IEnumerable<TDMToVoipAssociationMain> TDMToVoipAssociationMainRecords { get; set; }
		/// <summary>
		/// The second relation over the same table matches To_SwitchGuid. A row whose From and To
		/// columns both hold this GUID appears in both collections, so summing the two can count it
		/// twice. Both collections use the same element type, so only the property tells which
		/// column matched.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipAssociationMain", TargetColumn = "To_SwitchGuid")]
		[Ignore]
		public IEnumerable<TDMToVoipAssociationMain> TDMToVoipAssociationMain_To_Switch_Records { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "OfficeHuntGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<OfficeHuntGroup> OfficeHuntGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoLocation", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoLocation> CiscoLocationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchConnection", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchConnection> SwitchConnectionRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoMediaResourceGroupList", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoMediaResourceGroupList> CiscoMediaResourceGroupListRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "AS5300Phone", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<AS5300Phone> AS5300PhoneRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStation", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXStation> CALTETIXStationRecords { get; set; }
		/// <summary>
		/// The table Cisco_MLPP_Domain is underscored and upper-case, while the type is
		/// CiscoMlppDomain; the attribute string decides which table is read.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_MLPP_Domain", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoMlppDomain> CiscoMlppDomainRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<WorkProject> WorkProjectRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSettingsCisco", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSettingsCisco> SwitchSettingsCiscoRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXStationAddressAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXStationAddressAssoc> CALTETIXStationAddressAssocRecords { get; set; }
		/// <summary>
		/// Cisco_MLPP_Indication uses underscores, while the preemption table below is
		/// CiscoMlppPreemption without them, even though the element types are spelled alike.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "Cisco_MLPP_Indication", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoMlppIndication> CiscoMlppIndicationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<AuthorizationCode> AuthorizationCodeRecords { get; set; }
		/// <summary>
		/// The table is SwitchSiteAssociation while the type is SwitchSiteAssoc. Renaming either
		/// side means keeping this string in step with the database, not with the class.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSiteAssociation", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSiteAssoc> SwitchSiteAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoAarGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoAarGroup> CiscoAarGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoMlppPreemption", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoMlppPreemption> CiscoMlppPreemptionRecords { get; set; }
		/// <summary>
		/// CiscoAlwaysSync is keyed on SwitchGuid in that spelling, matching the note on the
		/// Cisco_Data_Change relation.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoAlwaysSync", TargetColumn = "SwitchGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoAlwaysSync> CiscoAlwaysSyncRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<OrderTrouble> OrderTroubleRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoMobilityUserId", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoMobilityUserId> CiscoMobilityUserIdRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "AutomaticCallDistributionGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<AutomaticCallDistributionGroup> AutomaticCallDistributionGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_State", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<UCE_State> UCE_StateRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoNetworkLocale", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoNetworkLocale> CiscoNetworkLocaleRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SMALogging", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SMALogging> SMALoggingRecords { get; set; }
		/// <summary>
		/// SwitchSpeedDialGroup and SpeedDialGroup below are separate tables, each with its own
		/// collection keyed on the switch GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSpeedDialGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchSpeedDialGroup> SwitchSpeedDialGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoAuthenticationMode", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoAuthenticationMode> CiscoAuthenticationModeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoOwnerUserId", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoOwnerUserId> CiscoOwnerUserIdRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SpeedDialGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SpeedDialGroup> SpeedDialGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXSwitchLineParameter", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXSwitchLineParameter> CALTETIXSwitchLineParameterRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchGlobalSetting", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchGlobalSetting> SwitchGlobalSettingRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPacketCaptureMode", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoPacketCaptureMode> CiscoPacketCaptureModeRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "UCECollectionMonitor", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.UCECollectionMonitor> UCECollectionMonitorRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "IntercomGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<IntercomGroup> IntercomGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXTelephonyArea", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXTelephonyArea> CALTETIXTelephonyAreaRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPhone", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoPhone> CiscoPhoneRecords { get; set; }
		/// <summary>
		/// The CS2100 port table gets its Display element type by full qualification, like the EWSD
		/// sync tables around it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSync_CS2100_Port", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSync_CS2100_Port> SwitchSync_CS2100_PortRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXUser", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXUser> CALTETIXUserRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCallingSearchSpace", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoCallingSearchSpace> CiscoCallingSearchSpaceRecords { get; set; }
		/// <summary>
		/// AvayaPhone matches on SwitchGuid, while AvayaSipUser at the end matches on SwitchGUID.
		/// Each relation's column spelling follows its own table.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaPhone", TargetColumn = "SwitchGuid")]
		[Ignore]
		public IEnumerable<AvayaPhone> AvayaPhoneRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSync_EWSD_HuntGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSync_EWSD_HuntGroup> SwitchSync_EWSD_HuntGroupRecords { get; set; }
		/// <summary>
		/// CiscoPhoneModel, and CiscoPhoneTemplate further down, are also keyed on the SwitchGuid
		/// spelling.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPhoneModel", TargetColumn = "SwitchGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoPhoneModel> CiscoPhoneModelRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHotLineIndex", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchHotLineIndex> SwitchHotLineIndexRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXUserAddressAssoc", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CALTETIXUserAddressAssoc> CALTETIXUserAddressAssocRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCertificateOperation", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CiscoCertificateOperation> CiscoCertificateOperationRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSync_EWSD_KeyFeature", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSync_EWSD_KeyFeature> SwitchSync_EWSD_KeyFeatureRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "UM8700Mailbox", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<UM8700Mailbox> UM8700MailboxRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoPhoneTemplate", TargetColumn = "SwitchGuid")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.CiscoPhoneTemplate> CiscoPhoneTemplateRecords { get; set; }
		/// <summary>
		/// This is the general hunt-group table, separate from SwitchHuntGroupHiPath near the top;
		/// the two collections never share rows through these attributes.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroup", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<SwitchHuntGroup> SwitchHuntGroupRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSync_EWSD_Port", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<Unique.Lib.Model.Display.SwitchSync_EWSD_Port> SwitchSync_EWSD_PortRecords { get; set; }
		[ForeignKey(SourceColumn = "GUID", TargetTable = "CALTETIXZone", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<CALTETIXZone> CALTETIXZoneRecords { get; set; }
		/// <summary>
		/// Adding a relation repeats the three-line pattern. First comes a ForeignKey with GUID as
		/// the source and the real table and column names. Then comes Ignore, so the collection
		/// stays apart from the switch's own columns. Last is an IEnumerable property of the
		/// matching model type, qualified with Unique.Lib.Model.Display when the Display class is
		/// wanted.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaSipUser", TargetColumn = "SwitchGUID")]
		[Ignore]
		public IEnumerable<AvayaSipUser> AvayaSipUserRecords { get; set; }
	}
}
