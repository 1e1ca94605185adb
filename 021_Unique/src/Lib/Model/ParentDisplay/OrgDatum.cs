namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrgDatum.
	///
	/// Stores metadata and the root of the account parent.  This is the only table can be self referencing FK and provides a recursive relationship through Parent_GUID.
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrgDatum : Unique.Lib.Model.Display.OrgDatum
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrgTCOAssocRecords, reference to OrgGUID, SqlTable=OrgTCOAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrgTCOAssoc", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OrgTCOAssoc> OrgTCOAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.NetworkDeviceRecords, reference to OrganizationGUID, SqlTable=NetworkDevice
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "NetworkDevice", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<NetworkDevice> NetworkDeviceRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.ControlNumbersAssignedRecords, reference to OrgGUID, SqlTable=ControlNumbersAssigned
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumbersAssigned", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ControlNumbersAssigned> ControlNumbersAssignedRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BilledAssignmentAccountRecords, reference to OrganizationGUID, SqlTable=BilledAssignmentAccounts
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentAccounts", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BilledAssignmentAccount> BilledAssignmentAccountRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.PhoneBookListingRecords, reference to OrganizationGUID, SqlTable=PhoneBookListing
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookListing", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<PhoneBookListing> PhoneBookListingRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.SubscriberMainRecords, reference to OrganizationGUID, SqlTable=SubscriberMain
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SubscriberMain", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<SubscriberMain> SubscriberMainRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.PhoneBookModifyRequestRecords, reference to OrganizationGUID, SqlTable=PhoneBookModifyRequest
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "PhoneBookModifyRequest", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.PhoneBookModifyRequest> PhoneBookModifyRequestRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BillingAccountOrgAssocRecords, reference to OrganizationGUID, SqlTable=BillingAccountOrgAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountOrgAssoc", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BillingAccountOrgAssoc> BillingAccountOrgAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BilledAssignmentCallsBySiteAndOrganizationRecords, reference to OrgGUID, SqlTable=BilledAssignmentCallsBySiteAndOrganization
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteAndOrganization", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteAndOrganization> BilledAssignmentCallsBySiteAndOrganizationRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportStandardDirectoryRecords, reference to OrganizationGUID, SqlTable=BulkImportStandardDirectory
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportStandardDirectory", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportStandardDirectory> BulkImportStandardDirectoryRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BilledAssignmentCallsBySiteOrganizationAndExtensionRecords, reference to OrgGUID, SqlTable=BilledAssignmentCallsBySiteOrganizationAndExtension
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentCallsBySiteOrganizationAndExtension", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BilledAssignmentCallsBySiteOrganizationAndExtension> BilledAssignmentCallsBySiteOrganizationAndExtensionRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportWorkOrderRecords, reference to OrganizationGUID, SqlTable=BulkImportWorkOrder
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.ProfileOrgAssocRecords, reference to OrganizationGUID, SqlTable=ProfileOrgAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ProfileOrgAssoc", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ProfileOrgAssoc> ProfileOrgAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.SetMainRecords, reference to OrganizationGUID, SqlTable=SetMain
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetMain", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<SetMain> SetMainRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.SupervisingManagerOrgAssocRecords, reference to OrgGUID, SqlTable=SupervisingManagerOrgAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SupervisingManagerOrgAssoc", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SupervisingManagerOrgAssoc> SupervisingManagerOrgAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CallRecordRecords, reference to OrgGUID, SqlTable=CallRecord
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecord", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<CallRecord> CallRecordRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BillingReportTemplateRecords, reference to OrganizationGUID, SqlTable=BillingReportTemplate
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingReportTemplate", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BillingReportTemplate> BillingReportTemplateRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CallRecordArchiveRecords, reference to OrgGUID, SqlTable=CallRecordArchive
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CallRecordArchive", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CallRecordArchive> CallRecordArchiveRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CellPhoneMainRecords, reference to OrganizationGUID, SqlTable=CellPhoneMain
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CellPhoneMain", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<CellPhoneMain> CellPhoneMainRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.GeneralTaskMainRecords, reference to OrganizationGUID, SqlTable=GeneralTaskMain
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "General_Task_Main", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<GeneralTaskMain> GeneralTaskMainRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.WorkOrderMainRecords, reference to OrganizationGUID, SqlTable=WorkOrderMain
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<WorkOrderMain> WorkOrderMainRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.HardwareRecords, reference to OrganizationGUID, SqlTable=Hardware
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Hardware", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Hardware> HardwareRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BilledAssignmentOrgAssocRecords, reference to OrganizationGUID, SqlTable=BilledAssignmentOrgAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentOrgAssoc", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BilledAssignmentOrgAssoc> BilledAssignmentOrgAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.WorkOrderOrgAssocRecords, reference to OrgGUID, SqlTable=WorkOrderOrgAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderOrgAssoc", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.WorkOrderOrgAssoc> WorkOrderOrgAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CircuitRecords, reference to OrganizationGUID, SqlTable=Circuit
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Circuit", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Circuit> CircuitRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.ConfigurationPackageOrgAssocRecords, reference to OrganizationGUID, SqlTable=ConfigurationPackageOrgAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackageOrgAssoc", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ConfigurationPackageOrgAssoc> ConfigurationPackageOrgAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportCellPhoneRecords, reference to OrganizationGUID, SqlTable=BulkImportCellPhone
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCellPhone", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportCellPhone> BulkImportCellPhoneRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CustomerCodeBilledAssignmentAssocRecords, reference to OrganizationGUID, SqlTable=CustomerCodeBilledAssignmentAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeBilledAssignmentAssoc", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CustomerCodeBilledAssignmentAssoc> CustomerCodeBilledAssignmentAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.WorkProjectRecords, reference to OrganizationGUID, SqlTable=WorkProject
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProject", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<WorkProject> WorkProjectRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.UserOrgAssociationRecords, reference to OrgGUID, SqlTable=UserOrgAssociation
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "UserOrgAssociation", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.UserOrgAssociation> UserOrgAssociationRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportCircuitRecords, reference to OrganizationGUID, SqlTable=BulkImportCircuit
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCircuit", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportCircuit> BulkImportCircuitRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportCiscoPhoneRecords, reference to OrganizationGUID, SqlTable=BulkImportCiscoPhone
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCiscoPhone", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportCiscoPhone> BulkImportCiscoPhoneRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.AuthorizationCodeRecords, reference to OrganizationGUID, SqlTable=AuthorizationCode
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<AuthorizationCode> AuthorizationCodeRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportHardwareRecords, reference to OrganizationGUID, SqlTable=BulkImportHardware
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportHardware", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportHardware> BulkImportHardwareRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrderTroubleRecords, reference to OrganizationGUID, SqlTable=OrderTrouble
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTrouble", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<OrderTrouble> OrderTroubleRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BulkImportCALTETIX3CPhoneRecords, reference to OrganizationGUID, SqlTable=BulkImportCALTETIX3CPhone
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportCALTETIX3CPhone", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportCALTETIX3CPhone> BulkImportCALTETIX3CPhoneRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CustomerCodeOrganizationAssocRecords, reference to OrganizationGUID, SqlTable=CustomerCodeOrganizationAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CustomerCodeOrganizationAssoc", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CustomerCodeOrganizationAssoc> CustomerCodeOrganizationAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.BillingAccountAdjustmentRecords, reference to OrganizationGUID, SqlTable=BillingAccountAdjustment
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAdjustment", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BillingAccountAdjustment> BillingAccountAdjustmentRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrgDatumRecords, reference to ParentGUID, SqlTable=OrgData
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrgData", TargetColumn = "ParentGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<OrgDatum> OrgDatumRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.SegmentRecords, reference to OrganizationGUID, SqlTable=Segment
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Segment", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Segment> SegmentRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.VendorImportedCallRecordRecords, reference to OrganizationGUID, SqlTable=VendorImportedCallRecord
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "VendorImportedCallRecord", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.VendorImportedCallRecord> VendorImportedCallRecordRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.ControlNumberBillingAssocRecords, reference to OrgGUID, SqlTable=ControlNumberBillingAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumberBillingAssoc", TargetColumn = "OrgGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ControlNumberBillingAssoc> ControlNumberBillingAssocRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.LandRadioRecords, reference to OrganizationGUID, SqlTable=LandRadio
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "LandRadio", TargetColumn = "OrganizationGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<LandRadio> LandRadioRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrgDatum"/>.
		/// </summary>
		public OrgDatum(): base()
		{
		}

		#endregion // Constructors


	} // class OrgDatum
} // namespace Unique.Lib.Model.ParentDisplay
