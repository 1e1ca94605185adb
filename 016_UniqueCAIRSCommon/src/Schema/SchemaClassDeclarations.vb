' Members that schema classes of this folder use and that none of their other parts declares:
' the field collection their GetFields fills, and the table or view name that Unique.DTO gives
' for the class (Unique.DTO.Table.<Class> / Unique.DTO.View.<Class>). One block per source file.

' Schema/AS5300APICache.vb
Namespace Schema
    Partial Class AS5300APICache
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AS5300APICache"
    End Class
End Namespace

' Schema/AS5300EquipmentServicesView.vb
Namespace Schema
    Partial Class View
        Partial Class AS5300EquipmentServicesView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AS5300EquipmentServicesView"
        End Class
    End Class
End Namespace

' Schema/AccountByBuildingAndRoom.2.vb
Namespace Schema
    Partial Class View
        Partial Class AccountByBuildingAndRoom
            Public Const ViewNameShared As String = "AccountByBuildingAndRoom"
        End Class
    End Class
End Namespace

' Schema/AccountCurrentOrPaycheckage.2.vb
Namespace Schema
    Partial Class View
        Partial Class AccountCurrentOrPaycheckage
            Public Const ViewNameShared As String = "AccountCurrentOrPaycheckage"
        End Class
    End Class
End Namespace

' Schema/AccountOrganizationPicklist.vb
Namespace Schema
    Partial Class View
        Partial Class AccountOrganizationPicklist
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AccountOrganizationPicklist"
        End Class
    End Class
End Namespace

' Schema/AccountStatusChangeType.vb
Namespace Schema
    Partial Class AccountStatusChangeType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AccountStatusChangeType"
    End Class
End Namespace

' Schema/AccountsWithOrganizationPath.vb
Namespace Schema
    Partial Class View
        Partial Class AccountsWithOrganizationPath
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AccountsWithOrganizationPath"
        End Class
    End Class
End Namespace

' Schema/AcctBalanceAndPendingPayment.vb
Namespace Schema
    Partial Class View
        Partial Class AcctBalanceAndPendingPayment
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AcctBalanceAndPendingPayment"
        End Class
    End Class
End Namespace

' Schema/AcctLastBillProcessed.vb
Namespace Schema
    Partial Class View
        Partial Class AcctLastBillProcessed
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AcctLastBillProcessed"
        End Class
    End Class
End Namespace

' Schema/AcctLastFullPaymentDate.vb
Namespace Schema
    Partial Class View
        Partial Class AcctLastFullPaymentDate
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AcctLastFullPaymentDate"
        End Class
    End Class
End Namespace

' Schema/AcctPaymentsAndAdjustments.vb
Namespace Schema
    Partial Class View
        Partial Class AcctPaymentsAndAdjustments
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AcctPaymentsAndAdjustments"
        End Class
    End Class
End Namespace

' Schema/AcctTotalPaymentAdjustment.vb
Namespace Schema
    Partial Class View
        Partial Class AcctTotalPaymentAdjustment
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AcctTotalPaymentAdjustment"
        End Class
    End Class
End Namespace

' Schema/AddressType.vb
Namespace Schema
    Partial Class AddressType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AddressType"
    End Class
End Namespace

' Schema/AliFileTransferLog.vb
Namespace Schema
    Partial Class AliFileTransferLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AliFileTransferLog"
    End Class
End Namespace

' Schema/ApplicationAccessAttemptLog.vb
Namespace Schema
    Partial Class ApplicationAccessAttemptLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ApplicationAccessAttemptLog"
    End Class
End Namespace

' Schema/ApplicationEventLog.vb
Namespace Schema
    Partial Class ApplicationEventLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ApplicationEventLog"
    End Class
End Namespace

' Schema/ApplicationSecuritySettings.vb
Namespace Schema
    Partial Class ApplicationSecuritySettings
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ApplicationSecuritySettings"
    End Class
End Namespace

' Schema/ArchiveHistory.vb
Namespace Schema
    Partial Class ArchiveHistory
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ArchiveHistory"
    End Class
End Namespace

' Schema/AuditDatabaseSchema.vb
Namespace Schema
    Partial Class HelpFiles
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class HelpLinks
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SPFilesToDownload
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SPLogos
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SubscriberColumnDefs
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/AuthorizationCodeDeleted.vb
Namespace Schema
    Partial Class AuthorizationCodeDeleted
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AuthorizationCodeDeleted"
    End Class
End Namespace

' Schema/AuthorizedApp.vb
Namespace Schema
    Partial Class AuthorizedApp
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AuthorizedApp"
    End Class
End Namespace

' Schema/AutoNumberPeerAssociation.vb
Namespace Schema
    Partial Class AutoNumberPeerAssociation
        Public Const TblName As String = "AutoNumberPeerAssociation"
    End Class
End Namespace

' Schema/BFTNMerge.vb
Namespace Schema
    Partial Class View
        Partial Class BFTNMerge
            Public Const ViewNameShared As String = "BFTNMerge"
        End Class
    End Class
End Namespace

' Schema/BaseBillingDiscrepancyByType.vb
Namespace Schema
    Partial Class BaseBillingDiscrepancyByType
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BillSummaryRecurringAndOneTimeCharges.vb
Namespace Schema
    Partial Class View
        Partial Class BillSummaryRecurringAndOneTimeCharges
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillSummaryRecurringAndOneTimeCharges"
        End Class
    End Class
End Namespace

' Schema/BilledAssignmentBACAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentBACAssoc
        Public Const TblName As String = "BilledAssignmentBACAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentCallChargeDetail.vb
Namespace Schema
    Partial Class BilledAssignmentCallChargeDetail
        Public Const TblName As String = "BilledAssignmentCallChargeDetail"
    End Class
End Namespace

' Schema/BilledAssignmentCallsBySiteAndOrganization.vb
Namespace Schema
    Partial Class BilledAssignmentCallsBySiteAndOrganization
        Public Const TblName As String = "BilledAssignmentCallsBySiteAndOrganization"
    End Class
End Namespace

' Schema/BilledAssignmentCallsBySiteOrganizationAndExtension.vb
Namespace Schema
    Partial Class BilledAssignmentCallsBySiteOrganizationAndExtension
        Public Const TblName As String = "BilledAssignmentCallsBySiteOrganizationAndExtension"
    End Class
End Namespace

' Schema/BilledAssignmentCallsByTypeAndAuthCode.vb
Namespace Schema
    Partial Class BilledAssignmentCallsByTypeAndAuthCode
        Public Const TblName As String = "BilledAssignmentCallsByTypeAndAuthCode"
    End Class
End Namespace

' Schema/BilledAssignmentCallsByTypeAndExtension.vb
Namespace Schema
    Partial Class BilledAssignmentCallsByTypeAndExtension
        Public Const TblName As String = "BilledAssignmentCallsByTypeAndExtension"
    End Class
End Namespace

' Schema/BilledAssignmentCustomerCodeAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentCustomerCodeAssoc
        Public Const TblName As String = "BilledAssignmentCustomerCodeAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentImportLookup.2.vb
Namespace Schema
    Partial Class View
        Partial Class BilledAssignmentImportLookup
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BilledAssignmentImportLookup"
        End Class
    End Class
End Namespace

' Schema/BilledAssignmentLandRadioAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentLandRadioAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BilledAssignmentLandRadioAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentNetworkDeviceAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentNetworkDeviceAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BilledAssignmentNetworkDeviceAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentOrderAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentOrderAssoc
        Public Const TblName As String = "BilledAssignmentOrderAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentPublicOrganizationAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentPublicOrganizationAssoc
        Public Const TblName As String = "BilledAssignmentPublicOrganizationAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentSchema.vb
Namespace Schema
    Partial Class BilledAssignmentCircuitAssoc
        Public Const TblName As String = "BilledAssignmentCircuitAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class BilledAssignmentOrgAssoc
        Public Const TblName As String = "BilledAssignmentOrgAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class BilledAssignmentSegmentAssoc
        Public Const TblName As String = "BilledAssignmentSegmentAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class BilledAssignmentSetButtonAssoc
        Public Const TblName As String = "BilledAssignmentSetButtonAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class BilledAssignmentSetMainAssoc
        Public Const TblName As String = "BilledAssignmentSetMainAssoc"
    End Class
End Namespace

' Schema/BilledAssignmentStandardSetDeviceAssoc.vb
Namespace Schema
    Partial Class BilledAssignmentStandardSetDeviceAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BilledAssignmentStandardSetDeviceAssoc"
    End Class
End Namespace

' Schema/BillingAccountAddressAssoc.vb
Namespace Schema
    Partial Class BillingAccountAddressAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingAccountAddressAssoc"
    End Class
End Namespace

' Schema/BillingAccountByAuthCode.vb
Namespace Schema
    Partial Class View
        Partial Class BillingAccountByAuthCode
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillingAccountByAuthCode"
        End Class
    End Class
End Namespace

' Schema/BillingAccountEquipmentServiceReimbursableAssociation.vb
Namespace Schema
    Partial Class BillingAccountEquipmentServiceReimbursableAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingAccountEquipmentServiceReimbursableAssociation"
    End Class
End Namespace

' Schema/BillingAccountExcludeCallTypes.vb
Namespace Schema
    Partial Class BillingAccountExcludeCallTypes
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingAccountExcludeCallTypes"
    End Class
End Namespace

' Schema/BillingAccountPaymentStatus.vb
Namespace Schema
    Partial Class View
        Partial Class BillingAccountPaymentStatus
            Public Const ViewNameShared As String = "BillingAccountPaymentStatus"
        End Class
    End Class
End Namespace

' Schema/BillingAccountSiteAssoc.vb
Namespace Schema
    Partial Class BillingAccountSiteAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingAccountSiteAssoc"
    End Class
End Namespace

' Schema/BillingAccountStatusByMostRecentDateApplied.vb
Namespace Schema
    Partial Class View
        Partial Class BillingAccountStatusByMostRecentDateApplied
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillingAccountStatusByMostRecentDateApplied"
        End Class
    End Class
End Namespace

' Schema/BillingCustomerCodeSyncRequest.vb
Namespace Schema
    Partial Class BillingCustomerCodeSyncRequest
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BillingCycleHistoryDetailList.2.vb
Namespace Schema
    Partial Class View
        Partial Class BillingCycleHistoryDetailList
            Public Const ViewNameShared As String = "BillingCycleHistoryDetailList"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BillingCycleHistoryFailedAccountList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillingCycleHistoryFailedAccountList"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BuildingCableService
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class FiscalYearMenuList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "FiscalYearMenuList"
        End Class
    End Class
End Namespace

' Schema/BillingFundedProgramImportTemplateColumnMapping.vb
Namespace Schema
    Partial Class BillingFundedProgramImportTemplateColumnMapping
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingFundedProgramImportTemplateColumnMapping"
    End Class
End Namespace

' Schema/BillingFundedProgramImportTemplateFailureLog.vb
Namespace Schema
    Partial Class BillingFundedProgramImportTemplateFailureLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingFundedProgramImportTemplateFailureLog"
    End Class
End Namespace

' Schema/BillingFundedProgramImportTemplateMain.vb
Namespace Schema
    Partial Class BillingFundedProgramImportTemplateMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingFundedProgramImportTemplateMain"
    End Class
End Namespace

' Schema/BillingFundedProgramNegativeBalanceTransfer.vb
Namespace Schema
    Partial Class BillingFundedProgramNegativeBalanceTransfer
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingFundedProgramNegativeBalanceTransfer"
    End Class
End Namespace

' Schema/BillingFundedProgramPartialTransferResolutionMain.vb
Namespace Schema
    Partial Class BillingFundedProgramPartialTransferResolutionMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingFundedProgramPartialTransferResolutionMain"
    End Class
End Namespace

' Schema/BillingRollbackRequest.vb
Namespace Schema
    Partial Class BillingRollbackRequest
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingRollbackRequest"
    End Class
End Namespace

' Schema/BillingRunEmail.vb
Namespace Schema
    Partial Class BillingRunEmail
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingRunEmail"
    End Class
End Namespace

' Schema/BillingRunInsufficientFunds.vb
Namespace Schema
    Partial Class BillingRunInsufficientFunds
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingRunInsufficientFunds"
    End Class
End Namespace

' Schema/BillingSchema.vb
Namespace Schema
    Partial Class BillingCertifiedBills
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingCertifiedBills"
    End Class
End Namespace
Namespace Schema
    Partial Class BillingGlobalInfo
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingGlobalInfo"
    End Class
End Namespace

' Schema/BillingUncertifiedBillsList.vb
Namespace Schema
    Partial Class View
        Partial Class BillingUncertifiedBillsList
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/BillsByDeliveryMethod.vb
Namespace Schema
    Partial Class View
        Partial Class BillsByDeliveryMethod
            Public Const ViewNameShared As String = "BillsByDeliveryMethod"
        End Class
    End Class
End Namespace

' Schema/BulkAssignedAccountChange.vb
Namespace Schema
    Partial Class View
        Partial Class BulkAssignedAccountChange
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BulkAssignedAccountChange"
        End Class
    End Class
End Namespace

' Schema/BulkChangeProject.vb
Namespace Schema
    Partial Class BulkChangeProject
        Public Const TblName As String = "BulkChangeProject"
    End Class
End Namespace

' Schema/BulkEditDataChangeAssoc.vb
Namespace Schema
    Partial Class BulkEditDataChangeAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BulkEditDataChangeAssoc"
    End Class
End Namespace

' Schema/BulkImportProjectAccountingDefault.vb
Namespace Schema
    Partial Class BulkImportProjectAccountingDefault
        Public Const TblName As String = "BulkImportProjectAccountingDefault"
    End Class
End Namespace

' Schema/BulkImportProjectAccountingSettings.vb
Namespace Schema
    Partial Class BulkImportProjectAccountingSettings
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BulkImportProjectCellPhoneDefault.vb
Namespace Schema
    Partial Class BulkImportProjectCellPhoneDefault
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BulkImportProjectCellPhoneDefault"
    End Class
End Namespace

' Schema/BulkImportProjectCircuitDefault.Schema.vb
Namespace Schema
    Partial Class BulkImportProjectCircuitDefault
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BulkImportProjectCircuitDefault"
    End Class
End Namespace

' Schema/BulkImportProjectFacilitiesSettings.vb
Namespace Schema
    Partial Class BulkImportProjectFacilitiesSettings
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BulkImportProjectHardwareDefault.vb
Namespace Schema
    Partial Class BulkImportProjectHardwareDefault
        Public Const TblName As String = "BulkImportProjectHardwareDefault"
    End Class
End Namespace

' Schema/BulkImportProjectLocationDefault.vb
Namespace Schema
    Partial Class BulkImportProjectLocationDefault
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BulkImportProjectStandardSetDefaults.vb
Namespace Schema
    Partial Class BulkImportProjectStandardSetDefault
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BulkImportProjectStandardSetDefault"
    End Class
End Namespace

' Schema/CALTETIX.Schema.vb
Namespace Schema
    Partial Class CALTETIXEmergencyGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CALTETIXEmergencyGroup"
    End Class
End Namespace

' Schema/CALTETIX.Schema_x.vb
Namespace Schema
    Partial Class CALTETIXPickupGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CALTETIXPickupGroup"
    End Class
End Namespace

' Schema/CALTETIX.Schema_y.vb
Namespace Schema
    Partial Class CALTETIXTelephonyArea
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CALTETIXTelephonyArea"
    End Class
End Namespace

' Schema/CALTETIXAddressStations.vb
Namespace Schema
    Partial Class View
        Partial Class CALTETIXAddressStations
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CALTETIXAddressStations"
        End Class
    End Class
End Namespace

' Schema/CALTETIXAddressUsers.vb
Namespace Schema
    Partial Class View
        Partial Class CALTETIXAddressUsers
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CALTETIXAddressUsers"
        End Class
    End Class
End Namespace

' Schema/CALTETIXConfigFile.vb
Namespace Schema
    Partial Class CALTETIXConfigFile
        Public Const TblName As String = "CALTETIXConfigFile"
    End Class
End Namespace

' Schema/CALTETIXLan.vb
Namespace Schema
    Partial Class CALTETIXLan
        Public Const TblName As String = "CALTETIXLan"
    End Class
End Namespace

' Schema/CALTETIXStationAddressAssoc.vb
Namespace Schema
    Partial Class CALTETIXStationAddressAssoc
        Public Const TblName As String = "CALTETIXStationAddressAssoc"
    End Class
End Namespace

' Schema/CALTETIXUser.vb
Namespace Schema
    Partial Class CALTETIXUser
        Public Const TblName As String = "CALTETIXUser"
    End Class
End Namespace

' Schema/CESRepairQueue.vb
Namespace Schema
    Partial Class CESRepairQueue
        Public Const TblName As String = "CESRepairQueue"
    End Class
End Namespace

' Schema/CallPickUpLinkLEN.vb
Namespace Schema
    Partial Class View
        Partial Class CallPickUpLinkLEN
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CallPickUpLinkLEN"
        End Class
    End Class
End Namespace

' Schema/CallUpdateLog.vb
Namespace Schema
    Partial Class CallUpdateLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CallUpdateLog"
    End Class
End Namespace

' Schema/CellPhoneMenuDetailedView.vb
Namespace Schema
    Partial Class View
        Partial Class CellPhoneMenuDetailedView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CellPhoneMenuDetailedView"
        End Class
    End Class
End Namespace

' Schema/CircuitAlternateName.vb
Namespace Schema
    Partial Class CircuitAlternateName
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/CircuitType.vb
Namespace Schema
    Partial Class CircuitType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CircuitType"
    End Class
End Namespace

' Schema/CiscoAlwaysSync.vb
Namespace Schema
    Partial Class CiscoAlwaysSync
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoAlwaysSync"
    End Class
End Namespace

' Schema/CiscoCertificationAuthorityProxyFunctionInformationGroup.vb
Namespace Schema
    Partial Class CiscoCertificationAuthorityProxyFunctionInformationGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoCertificationAuthorityProxyFunctionInformationGroup"
    End Class
End Namespace

' Schema/CiscoConnectivityView.vb
Namespace Schema
    Partial Class View
        Partial Class CiscoConnectivityView
            Public Const ViewNameShared As String = "CiscoConnectivityView"
        End Class
    End Class
End Namespace

' Schema/CiscoCtiRoutePoint.vb
Namespace Schema
    Partial Class CiscoCtiRoutePoint
        Public Const TblName As String = "CiscoCtiRoutePoint"
    End Class
End Namespace

' Schema/CiscoDeviceInformationGroup.vb
Namespace Schema
    Partial Class CiscoDeviceInformationGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoDeviceInformationGroup"
    End Class
End Namespace

' Schema/CiscoDoNotDisturbGroup.vb
Namespace Schema
    Partial Class CiscoDoNotDisturbGroup
        Public Const TblName As String = "CiscoDoNotDisturbGroup"
    End Class
End Namespace

' Schema/CiscoMenuList.vb
Namespace Schema
    Partial Class View
        Partial Class CiscoMenuList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CiscoMenuList"
        End Class
    End Class
End Namespace

' Schema/CiscoNetworkLocale.vb
Namespace Schema
    Partial Class CiscoNetworkLocale
        Public Const TblName As String = "CiscoNetworkLocale"
    End Class
End Namespace

' Schema/CiscoPhoneModel.vb
Namespace Schema
    Partial Class CiscoPhoneModel
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoPhoneModel"
    End Class
End Namespace

' Schema/CiscoPhoneTemplate.vb
Namespace Schema
    Partial Class CiscoPhoneTemplate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoPhoneTemplate"
    End Class
End Namespace

' Schema/CiscoRoutePartition.vb
Namespace Schema
    Partial Class CiscoRoutePartition
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoRoutePartition"
    End Class
End Namespace

' Schema/CiscoRoutePartitionStandardButtonAssociation.vb
Namespace Schema
    Partial Class CiscoRoutePartitionStandardButtonAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CiscoRoutePartitionStandardButtonAssociation"
    End Class
End Namespace

' Schema/ClassOfServiceName.vb
Namespace Schema
    Partial Class ClassOfServiceName
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ClassOfServiceName"
    End Class
End Namespace

' Schema/ClsFieldSort.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncKeyFeatureList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchSyncKeyFeatureList"
        End Class
    End Class
End Namespace

' Schema/ClsFieldSortSwitchSyncHuntGroupList.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncHuntGroupList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchSyncHuntGroupList"
        End Class
    End Class
End Namespace

' Schema/ClsPorts.vb
Namespace Schema
    Partial Class View
        Partial Class PortsAll
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortsAll"
        End Class
    End Class
End Namespace

' Schema/ClsSetTemplates.vb
Namespace Schema
    Partial Class View
        Partial Class SetTypesInSetTemplate
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SetTypesInSetTemplate"
        End Class
    End Class
End Namespace

' Schema/CollectBlock.vb
Namespace Schema
    Partial Class CollectBlock
        Public Const TblName As String = "CollectBlock"
    End Class
End Namespace

' Schema/CollectLocationPreference.vb
Namespace Schema
    Partial Class CollectLocationPreference
        Public Const TblName As String = "CollectLocationPreference"
    End Class
End Namespace

' Schema/CollectSession.vb
Namespace Schema
    Partial Class CollectSession
        Public Const TblName As String = "CollectSession"
    End Class
End Namespace

' Schema/CollectSource.vb
Namespace Schema
    Partial Class CollectLocation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CollectLocation"
    End Class
End Namespace
Namespace Schema
    Partial Class CollectSource
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CollectSource"
    End Class
End Namespace
Namespace Schema
    Partial Class CollectSourcePreference
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CollectSourcePreference"
    End Class
End Namespace

' Schema/ConfSetSyncNonLines.vb
Namespace Schema
    Partial Class View
        Partial Class ConfSetSyncNonLines
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConfSetSyncNonLines"
        End Class
    End Class
End Namespace

' Schema/ConfSetSyncOtherPrimaryApp.vb
Namespace Schema
    Partial Class View
        Partial Class ConfSetSyncOtherPrimaryApp
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConfSetSyncOtherPrimaryApp"
        End Class
    End Class
End Namespace

' Schema/ConfSetSyncOtherPrimaryKeys.vb
Namespace Schema
    Partial Class View
        Partial Class ConfSetSyncOtherPrimaryKeys
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConfSetSyncOtherPrimaryKeys"
        End Class
    End Class
End Namespace

' Schema/ConfSetSyncPrimaryKeyApp.vb
Namespace Schema
    Partial Class View
        Partial Class ConfSetSyncPrimaryKeyApp
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConfSetSyncPrimaryKeyApp"
        End Class
    End Class
End Namespace

' Schema/ConferenceParticipantMaster.vb
Namespace Schema
    Partial Class ConferenceParticipantMaster
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ConferenceParticipantMaster"
    End Class
End Namespace

' Schema/ConfigurationPackageCategory.vb
Namespace Schema
    Partial Class ConfigurationPackageCategory
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ConfigurationPackageCategory"
    End Class
End Namespace

' Schema/ConfigurationPackageSetAssoc.vb
Namespace Schema
    Partial Class ConfigurationPackageSetAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ConfigurationPackageSetAssoc"
    End Class
End Namespace

' Schema/ConnectivityBuildingPickList.vb
Namespace Schema
    Partial Class View
        Partial Class ConnectivityBuildingPickList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConnectivityBuildingPickList"
        End Class
    End Class
End Namespace

' Schema/ConnectivityFirstPath.vb
Namespace Schema
    Partial Class View
        Partial Class ConnectivityFirstPath
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConnectivityFirstPath"
        End Class
    End Class
End Namespace

' Schema/ConnectivityListView.vb
Namespace Schema
    Partial Class View
        Partial Class ConnectivityListView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConnectivityListView"
        End Class
    End Class
End Namespace

' Schema/ConnectivityMainWithPort.2.vb
Namespace Schema
    Partial Class View
        Partial Class ConnectivityMainWithPort
            Public Const ViewNameShared As String = "ConnectivityMainWithPort"
        End Class
    End Class
End Namespace

' Schema/ConnectivityPathList.2.vb
Namespace Schema
    Partial Class View
        Partial Class ConnectivityConnectionPickList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConnectivityConnectionPickList"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class ConnectivityMinimumPosition
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConnectivityMinimumPosition"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class ConnectivityPathList
            Public Const ViewNameShared As String = "ConnectivityPathList"
        End Class
    End Class
End Namespace

' Schema/ConnectivityTerminalList.vb
Namespace Schema
    Partial Class View
        Partial Class ConnectivityTerminalList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConnectivityTerminalList"
        End Class
    End Class
End Namespace

' Schema/CoreDisplayProfile.vb
Namespace Schema
    Partial Class CoreDisplayProfile
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CoreDisplayProfile"
    End Class
End Namespace

' Schema/CoreDisplaySystem.vb
Namespace Schema
    Partial Class CoreDisplaySystem
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CoreDisplaySystem"
    End Class
End Namespace

' Schema/CoreDisplayUser.vb
Namespace Schema
    Partial Class CoreDisplayUser
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CoreDisplayUser"
    End Class
End Namespace

' Schema/CurrencyExchangeRateDetail.vb
Namespace Schema
    Partial Class CurrencyExchangeRateDetail
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CurrencyExchangeRateDetail"
    End Class
End Namespace

' Schema/CurrencyExchangeRateMain.vb
Namespace Schema
    Partial Class CurrencyExchangeRateMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CurrencyExchangeRateMain"
    End Class
End Namespace

' Schema/CustomDropdownField.vb
Namespace Schema
    Partial Class CustomDropdownField
        Public Const TblName As String = "CustomDropdownField"
    End Class
End Namespace

' Schema/CustomDropdownFieldValues.vb
Namespace Schema
    Partial Class CustomDropdownFieldValues
        Public Const TblName As String = "CustomDropdownFieldValues"
    End Class
End Namespace

' Schema/CustomDropdownMain.vb
Namespace Schema
    Partial Class CustomDropdownMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CustomDropdownMain"
    End Class
End Namespace

' Schema/CustomDropdownValues.vb
Namespace Schema
    Partial Class CustomDropdownValues
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CustomDropdownValues"
    End Class
End Namespace

' Schema/CustomReportTemplateColumn.vb
Namespace Schema
    Partial Class CustomReportTemplateColumn
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CustomReportTemplateColumn"
    End Class
End Namespace

' Schema/CustomReportTemplateMain.vb
Namespace Schema
    Partial Class CustomReportTemplateMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CustomReportTemplateMain"
    End Class
End Namespace

' Schema/CustomerCodeEmailSendTo.vb
Namespace Schema
    Partial Class CustomerCodeEmailSendTo
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CustomerCodeEmailSendTo"
    End Class
End Namespace

' Schema/CustomerCodeEnhancedAccountHistory.vb
Namespace Schema
    Partial Class View
        Partial Class CustomerCodeEnhancedAccountHistory
            Public Const ViewNameShared As String = "CustomerCodeEnhancedAccountHistory"
        End Class
    End Class
End Namespace

' Schema/CustomerCodeEnhancedAccountOrg.vb
Namespace Schema
    Partial Class View
        Partial Class CustomerCodeEnhancedAccountOrg
            Public Const ViewNameShared As String = "CustomerCodeEnhancedAccountOrg"
        End Class
    End Class
End Namespace

' Schema/CustomerCodeEnhancedActiveAccounts.vb
Namespace Schema
    Partial Class View
        Partial Class CustomerCodeEnhancedActiveAccounts
            Public Const ViewNameShared As String = "CustomerCodeEnhancedActiveAccounts"
        End Class
    End Class
End Namespace

' Schema/CustomerCodeNoticeBody.vb
Namespace Schema
    Partial Class CustomerCodeNoticeBody
        Public Const TblName As String = "CustomerCodeNoticeBody"
    End Class
End Namespace

' Schema/CustomerCodeNoticeMain.vb
Namespace Schema
    Partial Class CustomerCodeNoticeMain
        Public Const TblName As String = "CustomerCodeNoticeMain"
    End Class
End Namespace

' Schema/CustomerCodeOrganizationAssoc.vb
Namespace Schema
    Partial Class CustomerCodeOrganizationAssoc
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/CustomerCodeSiteAssoc.vb
Namespace Schema
    Partial Class CustomerCodeSiteAssoc
        Public Const TblName As String = "CustomerCodeSiteAssoc"
    End Class
End Namespace

' Schema/CustomizationSchemas.vb
Namespace Schema
    Partial Class CurrencyExchangeRateType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CurrencyExchangeRateType"
    End Class
End Namespace
Namespace Schema
    Partial Class FrameworkDisplayHiddenFieldProfile
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FrameworkDisplayHiddenFieldProfile"
    End Class
End Namespace
Namespace Schema
    Partial Class FrameworkDisplayHiddenFieldSystem
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FrameworkDisplayHiddenFieldSystem"
    End Class
End Namespace
Namespace Schema
    Partial Class FrameworkDisplayHiddenFieldUser
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FrameworkDisplayHiddenFieldUser"
    End Class
End Namespace
Namespace Schema
    Partial Class FrameworkDisplayReadOnlyFieldProfile
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FrameworkDisplayReadOnlyFieldProfile"
    End Class
End Namespace
Namespace Schema
    Partial Class FrameworkDisplayReadOnlyFieldUser
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FrameworkDisplayReadOnlyFieldUser"
    End Class
End Namespace
Namespace Schema
    Partial Class FrameworkFieldCustomName
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FrameworkFieldCustomName"
    End Class
End Namespace

' Schema/DbToolSQLSyntax.vb
Namespace Schema
    Partial Class DbToolSQLSyntax
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DbToolSQLSyntax"
    End Class
End Namespace

' Schema/DirectoryAlternateName.vb
Namespace Schema
    Partial Class DirectoryAlternateName
        Public Const TblName As String = "DirectoryAlternateName"
    End Class
End Namespace

' Schema/DirectoryLineListings.vb
Namespace Schema
    Partial Class DirectoryLineListings
        Public Const TblName As String = "DirectoryLineListings"
    End Class
End Namespace

' Schema/DisplaySystemReportField.vb
Namespace Schema
    Partial Class DisplaySystemReportField
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DisplaySystemReportField"
    End Class
End Namespace

' Schema/DisplaySystemReportGroup.vb
Namespace Schema
    Partial Class DisplaySystemReportGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DisplaySystemReportGroup"
    End Class
End Namespace

' Schema/DuplicateCall.vb
Namespace Schema
    Partial Class DuplicateCall
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DuplicateCall"
    End Class
End Namespace

' Schema/DuplicateCallProject.vb
Namespace Schema
    Partial Class DuplicateCallProject
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DuplicateCallProject"
    End Class
End Namespace

' Schema/DynamicBillingCustomReportElement.vb
Namespace Schema
    Partial Class DynamicBillingCustomReportElement
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DynamicBillingCustomReportElement"
    End Class
End Namespace

' Schema/DynamicBillingCustomReportFileInfo.vb
Namespace Schema
    Partial Class DynamicBillingCustomReportFileInfo
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/DynamicBillingCustomReportSection.vb
Namespace Schema
    Partial Class DynamicBillingCustomReportSection
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "DynamicBillingCustomReportSection"
    End Class
End Namespace

' Schema/DynamicBillingImportedCalls.vb
Namespace Schema
    Partial Class View
        Partial Class DynamicBillingImportedCalls
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "DynamicBillingImportedCalls"
        End Class
    End Class
End Namespace

' Schema/EmailTemplate.vb
Namespace Schema
    Partial Class EmailTemplate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "EmailTemplate"
    End Class
End Namespace

' Schema/EquipmentImages.vb
Namespace Schema
    Partial Class EquipmentImages
        Public Const TblName As String = "EquipmentImages"
    End Class
End Namespace

' Schema/EquipmentReportCategory.vb
Namespace Schema
    Partial Class EquipmentReportCategory
        Public Const TblName As String = "EquipmentReportCategory"
    End Class
End Namespace

' Schema/EquipmentServiceAssignedLastBilledByAcct.vb
Namespace Schema
    Partial Class View
        Partial Class EquipmentServiceAssignedLastBilledByAcct
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "EquipmentServiceAssignedLastBilledByAcct"
        End Class
    End Class
End Namespace

' Schema/EquipmentServiceItemInUse.vb
Namespace Schema
    Partial Class View
        Partial Class EquipmentServiceItemInUse
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "EquipmentServiceItemInUse"
        End Class
    End Class
End Namespace

' Schema/FeatureKeyMapDataSync.vb
Namespace Schema
    Partial Class FeatureKeyMapDataSync
        Public Const TblName As String = "FeatureKeyMapDataSync"
    End Class
End Namespace

' Schema/FeatureKeyMapFeatIndex.vb
Namespace Schema
    Partial Class FeatureKeyMapFeatIndex
        Public Const TblName As String = "FeatureKeyMapFeatIndex"
    End Class
End Namespace

' Schema/FeaturePackageFeatures.vb
Namespace Schema
    Partial Class FeaturePackageFeatures
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FeaturePackageFeatures"
    End Class
End Namespace

' Schema/FieldCustomization.vb
Namespace Schema
    Partial Class FieldCustomization
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FieldCustomization"
    End Class
End Namespace

' Schema/FormLayoutAdmin.vb
Namespace Schema
    Partial Class FormLayoutAdmin
        Public Const TblName As String = "FormLayoutAdmin"
    End Class
End Namespace

' Schema/FormLayoutShared.vb
Namespace Schema
    Partial Class FormLayoutShared
        Public Const TblName As String = "FormLayoutShared"
    End Class
End Namespace

' Schema/FundingDocument.vb
Namespace Schema
    Partial Class FundingDocument
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "FundingDocument"
    End Class
End Namespace

' Schema/GeneralTaskAccountHistory.vb
Namespace Schema
    Partial Class View
        Partial Class GeneralTaskAccountHistory
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "GeneralTaskAccountHistory"
        End Class
    End Class
End Namespace

' Schema/GeneralTaskNoteList.vb
Namespace Schema
    Partial Class View
        Partial Class GeneralTaskNoteList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "GeneralTaskNoteList"
        End Class
    End Class
End Namespace

' Schema/GeneralTaskStatus.vb
Namespace Schema
    Partial Class GeneralTaskStatus
        Public Const TblName As String = "GeneralTaskStatus"
    End Class
End Namespace

' Schema/GeneralTaskType.vb
Namespace Schema
    Partial Class GeneralTaskType
        Public Const TblName As String = "GeneralTaskType"
    End Class
End Namespace

' Schema/GlobalSearchBillableCost.vb
Namespace Schema
    Partial Class View
        Partial Class GlobalSearchBillableCost
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "GlobalSearchBillableCost"
        End Class
    End Class
End Namespace

' Schema/GlobalSearchBillingAccount.vb
Namespace Schema
    Partial Class View
        Partial Class GlobalSearchBillingAccount
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "GlobalSearchBillingAccount"
        End Class
    End Class
End Namespace

' Schema/GlobalSettingsDetailedView.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchGlobalSettingsDetailed
            Public Const ViewNameShared As String = "SwitchGlobalSettingsDetailed"
        End Class
    End Class
End Namespace

' Schema/Hardware.vb
Namespace Schema
    Partial Class BilledAssignmentHardwareAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BilledAssignmentHardwareAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class Hardware
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "Hardware"
    End Class
End Namespace

' Schema/HelpCodes.vb
Namespace Schema
    Partial Class CoreDisplayKey
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CoreDisplayKey"
    End Class
End Namespace
Namespace Schema
    Partial Class CoreFieldName
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CoreFieldName"
    End Class
End Namespace
Namespace Schema
    Partial Class CrossImportDetail
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CrossImportDetail"
    End Class
End Namespace
Namespace Schema
    Partial Class CrossImportRawDetail
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CrossImportRawDetail"
    End Class
End Namespace

' Schema/HuntGroupMemberDataSync.vb
Namespace Schema
    Partial Class HuntGroupMemberDataSync
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "HuntGroupMemberDataSync"
    End Class
End Namespace

' Schema/ImportCoreDataSwitchFeatureCodeLookup.vb
Namespace Schema
    Partial Class ImportCoreDataSwitchFeatureCodeLookup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ImportCoreDataSwitchFeatureCodeLookup"
    End Class
End Namespace

' Schema/ImportDependencyAssoc.vb
Namespace Schema
    Partial Class ImportDependencyAssoc
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/ImportFieldAssoc.vb
Namespace Schema
    Partial Class ImportFieldAssoc
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/ImportProject.vb
Namespace Schema
    Partial Class ImportProject
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/IntercomGroupMemberSchema.vb
Namespace Schema
    Partial Class IntercomGroupMember
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/Interface911CSVLastGenerated.vb
Namespace Schema
    Partial Class Interface911CSVLastGenerated
        Public Const TblName As String = "Interface911CSVLastGenerated"
    End Class
End Namespace

' Schema/Interface911NENA2LastGeneratedList.vb
Namespace Schema
    Partial Class Interface911NENA2LastGeneratedList
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "Interface911NENA2LastGeneratedList"
    End Class
End Namespace

' Schema/LandRadio.vb
Namespace Schema
    Partial Class LandRadio
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "LandRadio"
    End Class
End Namespace

' Schema/LandRadioType.vb
Namespace Schema
    Partial Class LandRadioType
        Public Const TblName As String = "LandRadioType"
    End Class
End Namespace

' Schema/Last911Directory.vb
Namespace Schema
    Partial Class Last911Directory
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "Last911Directory"
    End Class
End Namespace

' Schema/METASchema.vb
Namespace Schema
    Partial Class WorkProjectRMApproval
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkProjectRMApproval"
    End Class
End Namespace
Namespace Schema
    Partial Class WorkProjectRMApprovalAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkProjectRMApprovalAssoc"
    End Class
End Namespace

' Schema/Manufacturer.vb
Namespace Schema
    Partial Class Manufacturer
        Public Const TblName As String = "Manufacturer"
    End Class
End Namespace

' Schema/MatchDisjointedRecord.vb
Namespace Schema
    Partial Class MatchDisjointedRecord
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "MatchDisjointedRecord"
    End Class
End Namespace

' Schema/MatchPattern.vb
Namespace Schema
    Partial Class MatchPattern
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "MatchPattern"
    End Class
End Namespace

' Schema/MatchPatternField.vb
Namespace Schema
    Partial Class MatchPatternField
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "MatchPatternField"
    End Class
End Namespace

' Schema/MatchPatternLineCriteria.vb
Namespace Schema
    Partial Class MatchPatternLineCriteria
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "MatchPatternLineCriteria"
    End Class
End Namespace

' Schema/MissingUnbilledAuthorizationCodes.vb
Namespace Schema
    Partial Class View
        Partial Class MissingUnbilledAuthorizationCodes
            Public Const ViewNameShared As String = "MissingUnbilledAuthorizationCodes"
        End Class
    End Class
End Namespace

' Schema/MissingUnbilledCallRecordAccounts.2.vb
Namespace Schema
    Partial Class View
        Partial Class MissingUnbilledCallRecordAccounts
            Public Const ViewNameShared As String = "MissingUnbilledCallRecordAccounts"
        End Class
    End Class
End Namespace

' Schema/NetworkDeviceType.vb
Namespace Schema
    Partial Class NetworkDeviceType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "NetworkDeviceType"
    End Class
End Namespace

' Schema/NumberPlanListing.vb
Namespace Schema
    Partial Class NumberPlanListing
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "NumberPlanListing"
    End Class
End Namespace

' Schema/NumberPlanListingDataSync.vb
Namespace Schema
    Partial Class NumberPlanListingDataSync
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "NumberPlanListingDataSync"
    End Class
End Namespace

' Schema/NumberPlanRangeOverview.vb
Namespace Schema
    Partial Class NumberPlanRangeOverview
        Public Const TblName As String = "NumberPlanRangeOverview"
    End Class
End Namespace

' Schema/NumberPlanSiteAssociation.vb
Namespace Schema
    Partial Class NumberPlanSiteAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "NumberPlanSiteAssociation"
    End Class
End Namespace

' Schema/ObjectStorage.vb
Namespace Schema
    Partial Class ObjectStorage
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ObjectStorage"
    End Class
End Namespace

' Schema/OfficeHuntGroup.vb
Namespace Schema
    Partial Class OfficeHuntGroup
        Public Const TblName As String = "OfficeHuntGroup"
    End Class
End Namespace

' Schema/OfficeHuntGroupMember.vb
Namespace Schema
    Partial Class OfficeHuntGroupMember
        Public Const TblName As String = "OfficeHuntGroupMember"
    End Class
End Namespace

' Schema/OperatorCountry.vb
Namespace Schema
    Partial Class OperatorCountry
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "OperatorCountry"
    End Class
End Namespace

' Schema/OperatorDSN.vb
Namespace Schema
    Partial Class OperatorDSN
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "OperatorDSN"
    End Class
End Namespace

' Schema/OperatorRegion.vb
Namespace Schema
    Partial Class OperatorRegion
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "OperatorRegion"
    End Class
End Namespace

' Schema/OperatorState.vb
Namespace Schema
    Partial Class OperatorState
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "OperatorState"
    End Class
End Namespace

' Schema/OrgLevel.vb
Namespace Schema
    Partial Class OrgLevel
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "OrgLevel"
    End Class
End Namespace

' Schema/OrganizationAccountDropdownView.vb
Namespace Schema
    Partial Class View
        Partial Class OrganizationAccountDropdownView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "OrganizationAccountDropdownView"
        End Class
    End Class
End Namespace

' Schema/OrganizationPathWithAccounts.vb
Namespace Schema
    Partial Class View
        Partial Class OrganizationPathWithAccounts
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "OrganizationPathWithAccounts"
        End Class
    End Class
End Namespace

' Schema/PasswordDictionary.vb
Namespace Schema
    Partial Class PasswordDictionary
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "PasswordDictionary"
    End Class
End Namespace

' Schema/PhoneBookModifyRequest.vb
Namespace Schema
    Partial Class PhoneBookModifyRequest
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "PhoneBookModifyRequest"
    End Class
End Namespace

' Schema/PhoneBookSearchFrequentListingTag.vb
Namespace Schema
    Partial Class PhoneBookSearchFrequentListingTag
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "PhoneBookSearchFrequentListingTag"
    End Class
End Namespace

' Schema/PortDetailDataSync.vb
Namespace Schema
    Partial Class PortDetailDataSync
        Public Const TblName As String = "PortDetailDataSync"
    End Class
End Namespace

' Schema/PortImport.vb
Namespace Schema
    Partial Class PortImport
        Public Const TblName As String = "PortImport"
    End Class
End Namespace

' Schema/PortalRecurringChargeDetail.vb
Namespace Schema
    Partial Class View
        Partial Class PortalRecurringChargeDetail
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortalRecurringChargeDetail"
        End Class
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobAS5300Assoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobAS5300Assoc
        Public Const TblName As String = "PreventiveMaintenanceJobAS5300Assoc"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobAssocs.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobAccountAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobAccountAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class PreventiveMaintenanceJobAuthCodeAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobAuthCodeAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class PreventiveMaintenanceJobLandRadioAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobLandRadioAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class PreventiveMaintenanceJobSetDeviceAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobSetDeviceAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class PreventiveMaintenanceJobSubscriberAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobSubscriberAssoc"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobCiscoAssoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobCiscoAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobCiscoAssoc"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobGeneralTaskAssoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobGeneralTaskAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobGeneralTaskAssoc"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobHardwareAssoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobHardwareAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobHardwareAssoc"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobMain.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobMain
        Public Const TblName As String = "PreventiveMaintenanceJobMain"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobStandardSetDeviceAssoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobStandardSetDeviceAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobStandardSetDeviceAssoc"
    End Class
End Namespace

' Schema/ProfileAdministrator.vb
Namespace Schema
    Partial Class ProfileAdministrator
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ProfileAdministrator"
    End Class
End Namespace

' Schema/ProfileFieldRequired.vb
Namespace Schema
    Partial Class ProfileFieldRequired
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ProfileFieldRequired"
    End Class
End Namespace

' Schema/ProfileFieldRestriction.vb
Namespace Schema
    Partial Class ProfileFieldRestriction
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ProfileFieldRestriction"
    End Class
End Namespace

' Schema/ProfileNumberPlanAssoc.vb
Namespace Schema
    Partial Class ProfileNumberPlanAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ProfileNumberPlanAssoc"
    End Class
End Namespace

' Schema/PublicOrganization.vb
Namespace Schema
    Partial Class PublicOrganization
        Public Const TblName As String = "PublicOrganization"
    End Class
End Namespace

' Schema/PublicOrganizationAccountView.vb
Namespace Schema
    Partial Class View
        Partial Class PublicOrganizationAccountView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PublicOrganizationAccountView"
        End Class
    End Class
End Namespace

' Schema/QTel5000Classification2.vb
Namespace Schema
    Partial Class QTel5000Classification
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "QTel5000Classification"
    End Class
End Namespace

' Schema/QTel5000IntegratedNameListDetailNXX.vb
Namespace Schema
    Partial Class QTel5000IntegratedNameListDetailNXX
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "QTel5000IntegratedNameListDetailNXX"
    End Class
End Namespace

' Schema/QTelCallDataRateMapping.vb
Namespace Schema
    Partial Class QTelCallDataRateMapping
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "QTelCallDataRateMapping"
    End Class
End Namespace

' Schema/ReportConfigurationCombined.vb
Namespace Schema
    Partial Class ReportConfigurationCombined
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ReportConfigurationCombined"
    End Class
End Namespace

' Schema/ReportTemplateBand.vb
Namespace Schema
    Partial Class ReportTemplateBand
        Public Const TblName As String = "ReportTemplateBand"
    End Class
End Namespace

' Schema/ReportTemplateBandField.vb
Namespace Schema
    Partial Class ReportTemplateBandField
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ReportTemplateBandField"
    End Class
End Namespace

' Schema/Schema.2.vb
Namespace Schema
    Partial Class StandardSetTemplateCALTETIXStation
        Public Const TblName As String = "StandardSetTemplateCALTETIXStation"
    End Class
End Namespace
Namespace Schema
    Partial Class UM8700Mailbox
        Public Const TblName As String = "UM8700Mailbox"
    End Class
End Namespace

' Schema/Schema.5.vb
Namespace Schema
    Partial Class AutoNumberSchema
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AutoNumberSchema"
    End Class
End Namespace
Namespace Schema
    Partial Class SystemGUIDSetting
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemGUIDSetting"
    End Class
End Namespace
Namespace Schema
    Partial Class UserSettings
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserSettings"
    End Class
End Namespace
Namespace Schema
    Partial Class UserSettingsFavoritesItem
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserSettingsFavoritesItem"
    End Class
End Namespace

' Schema/Schema.CircuitNameTemplate.vb
Namespace Schema
    Partial Class CircuitNameTemplate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CircuitNameTemplate"
    End Class
End Namespace

' Schema/SchemaDefinitions.vb
Namespace Schema
    Partial Class CrossNetworkDevicePort
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CrossNetworkDevicePort"
    End Class
End Namespace
Namespace Schema
    Partial Class CrossNetworkDevicePortPath
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CrossNetworkDevicePortPath"
    End Class
End Namespace
Namespace Schema
    Partial Class NetworkDeviceAdapterType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "NetworkDeviceAdapterType"
    End Class
End Namespace
Namespace Schema
    Partial Class NetworkDeviceConnectionPath
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "NetworkDeviceConnectionPath"
    End Class
End Namespace

' Schema/SchemaStoredData_StoredData.vb
Namespace Schema
    Partial Class SchemaStoredData
        Partial Class LastReportByUser
            Private m_DbFields As DBFieldCollection
            Public Const TblName As String = "LastReportByUser"
        End Class
    End Class
End Namespace

' Schema/SecurityMonitor.vb
Namespace Schema
    Partial Class SecurityMonitor
        Public Const TblName As String = "SecurityMonitor"
    End Class
End Namespace

' Schema/ServiceExceptionLog.vb
Namespace Schema
    Partial Class ServiceExceptionLog
        Public Const TblName As String = "ServiceExceptionLog"
    End Class
End Namespace

' Schema/ServiceManagerCancellation.vb
Namespace Schema
    Partial Class ServiceManagerCancellation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ServiceManagerCancellation"
    End Class
End Namespace

' Schema/ServiceManagerLoggingDetail.vb
Namespace Schema
    Partial Class ServiceManagerLoggingDetail
        Public Const TblName As String = "ServiceManagerLoggingDetail"
    End Class
End Namespace

' Schema/ServiceManagerRunTime.vb
Namespace Schema
    Partial Class ServiceManagerRunTime
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ServiceManagerRunTime"
    End Class
End Namespace

' Schema/SessionStorage.vb
Namespace Schema
    Partial Class SessionStorage
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SessionStorage"
    End Class
End Namespace

' Schema/SetButtonFeaturesDetailed.vb
Namespace Schema
    Partial Class View
        Partial Class SetButtonFeaturesDetailed
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SetButtonFeaturesDetailed"
        End Class
    End Class
End Namespace

' Schema/SetDevice.vb
Namespace Schema
    Partial Class View
        Partial Class SetDevice
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SetDirectoryLineBeta.vb
Namespace Schema
    Partial Class SetClassCodeBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SetDirectoryLineAlternateNameBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SetDirectoryLineBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SetMainScriptHistoryAssoc.vb
Namespace Schema
    Partial Class SetMainScriptHistoryAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SetMainScriptHistoryAssoc"
    End Class
End Namespace

' Schema/SetMainToDirectoryLine.vb
Namespace Schema
    Partial Class View
        Partial Class SetMainToDirectoryLine
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SetMainToDirectoryLine"
        End Class
    End Class
End Namespace

' Schema/SetManagement.vb
Namespace Schema
    Partial Class View
        Partial Class SetManagement
            Public Const ViewNameShared As String = "SetManagement"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SetManagementList
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SetNamesBySwitch.vb
Namespace Schema
    Partial Class View
        Partial Class SetNamesBySwitch
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SetTemplate.vb
Namespace Schema
    Partial Class SetTemplate
        Public Const TblName As String = "SetTemplate"
    End Class
End Namespace

' Schema/SetTemplateBtnFeatureDecision.vb
Namespace Schema
    Partial Class SetTemplateBtnFeatureDecision
        Public Const TblName As String = "SetTemplateBtnFeatureDecision"
    End Class
End Namespace

' Schema/SetTemplateButtonFeature.vb
Namespace Schema
    Partial Class SetTemplateButtonFeature
        Public Const TblName As String = "SetTemplateButtonFeature"
    End Class
End Namespace

' Schema/SetTypeVirtualButton.vb
Namespace Schema
    Partial Class SetTypeVirtualButton
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SetTypeVirtualButton"
    End Class
End Namespace

' Schema/SetTypeVirtualButtonFeature.vb
Namespace Schema
    Partial Class SetTypeVirtualButtonFeature
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SetTypeVirtualButtonFeature"
    End Class
End Namespace

' Schema/SpAccessRequest.vb
Namespace Schema
    Partial Class View
        Partial Class SpAccessRequest
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SpAccessRequest"
        End Class
    End Class
End Namespace

' Schema/StandardButton.vb
Namespace Schema
    Partial Class StandardButton
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardButton"
    End Class
End Namespace

' Schema/StandardButtonCALTETIXStationAddressAssoc.vb
Namespace Schema
    Partial Class StandardButtonCALTETIXStationAddressAssoc
        Public Const TblName As String = "StandardButtonCALTETIXStationAddressAssoc"
    End Class
End Namespace

' Schema/StandardDirectoryCALTETIXAddressAssoc.vb
Namespace Schema
    Partial Class StandardDirectoryCALTETIXAddressAssoc
        Public Const TblName As String = "StandardDirectoryCALTETIXAddressAssoc"
    End Class
End Namespace

' Schema/StandardDirectorySubscriberAssoc.vb
Namespace Schema
    Partial Class StandardDirectorySubscriberAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardDirectorySubscriberAssoc"
    End Class
End Namespace

' Schema/StandardReportSchedule.vb
Namespace Schema
    Partial Class StandardReportSchedule
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardReportSchedule"
    End Class
End Namespace

' Schema/StandardSetDevice.vb
Namespace Schema
    Partial Class StandardSetDevice
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetDevice"
    End Class
End Namespace

' Schema/StandardSetTemplate.vb
Namespace Schema
    Partial Class StandardSetTemplate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetTemplate"
    End Class
End Namespace

' Schema/StandardSetTemplateButtonFeatureParameter.vb
Namespace Schema
    Partial Class StandardSetTemplateButtonFeatureParameter
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetTemplateButtonFeatureParameter"
    End Class
End Namespace

' Schema/StandardSetTemplateCALTETIXDevice.vb
Namespace Schema
    Partial Class StandardSetTemplateCALTETIXDevice
        Public Const TblName As String = "StandardSetTemplateCALTETIXDevice"
    End Class
End Namespace

' Schema/StandardSetTemplateCiscoPhone.vb
Namespace Schema
    Partial Class StandardSetTemplateCiscoPhone
        Public Const TblName As String = "StandardSetTemplateCiscoPhone"
    End Class
End Namespace

' Schema/StandardSetTemplateCiscoPhoneCertificationAuthorityProxy.vb
Namespace Schema
    Partial Class StandardSetTemplateCiscoPhoneCertificationAuthorityProxy
        Public Const TblName As String = "StandardSetTemplateCiscoPhoneCertificationAuthorityProxy"
    End Class
End Namespace

' Schema/StandardSetTemplateCiscoPhoneDeviceInformationGroup.vb
Namespace Schema
    Partial Class StandardSetTemplateCiscoPhoneDeviceInformationGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetTemplateCiscoPhoneDeviceInformationGroup"
    End Class
End Namespace

' Schema/StandardSetTemplateCiscoPhoneDoNotDisturbGroup.vb
Namespace Schema
    Partial Class StandardSetTemplateCiscoPhoneDoNotDisturbGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetTemplateCiscoPhoneDoNotDisturbGroup"
    End Class
End Namespace

' Schema/StandardSetTemplateCiscoPhoneProductSpecificConfiguration.vb
Namespace Schema
    Partial Class StandardSetTemplateCiscoPhoneProductSpecificConfiguration
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration"
    End Class
End Namespace

' Schema/StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup.vb
Namespace Schema
    Partial Class StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup"
    End Class
End Namespace

' Schema/SupervisingManagerCustomerCodeAssoc.vb
Namespace Schema
    Partial Class SupervisingManagerCustomerCodeAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SupervisingManagerCustomerCodeAssoc"
    End Class
End Namespace

' Schema/SupervisingManagerDirectAccountAssoc.vb
Namespace Schema
    Partial Class SupervisingManagerDirectAccountAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SupervisingManagerDirectAccountAssoc"
    End Class
End Namespace

' Schema/SwitchAutomaticCallDistributionGroup.vb
Namespace Schema
    Partial Class SwitchAutomaticCallDistributionGroupBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchAutomaticCallDistributionGroupMember.vb
Namespace Schema
    Partial Class SwitchAutomaticCallDistributionGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchCard.vb
Namespace Schema
    Partial Class SwitchCard
        Public Const TblName As String = "SwitchCard"
    End Class
End Namespace

' Schema/SwitchClassOfService.vb
Namespace Schema
    Partial Class SwitchClassOfService
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchClassOfService"
    End Class
End Namespace

' Schema/SwitchFeature.vb
Namespace Schema
    Partial Class SwitchFeature
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchFeature"
    End Class
End Namespace

' Schema/SwitchFeatureDependency.vb
Namespace Schema
    Partial Class SwitchFeatureDependency
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchFeatureDependency"
    End Class
End Namespace

' Schema/SwitchFeatureSection.vb
Namespace Schema
    Partial Class SwitchFeatureSection
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchFeatureSection"
    End Class
End Namespace

' Schema/SwitchFeaturesDetailed.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchFeaturesDetailed
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchFeaturesDetailed"
        End Class
    End Class
End Namespace

' Schema/SwitchHiPathCOSFeatureAssociation.vb
Namespace Schema
    Partial Class SwitchHiPathCOSFeatureAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchHiPathCOSFeatureAssociation"
    End Class
End Namespace

' Schema/SwitchHuntGroupBase.vb
Namespace Schema
    Partial Class SwitchHuntGroupBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchHuntGroupHiPath.vb
Namespace Schema
    Partial Class SwitchHuntGroupHiPath
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchHuntGroupHiPath"
    End Class
End Namespace

' Schema/SwitchHuntGroupMemberBase.vb
Namespace Schema
    Partial Class SwitchHuntGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchHuntGroupMemberHiPath.vb
Namespace Schema
    Partial Class SwitchHuntGroupMemberHiPath
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchHuntGroupMemberHiPath"
    End Class
End Namespace

' Schema/SwitchIntercomGroupBase.vb
Namespace Schema
    Partial Class SwitchIntercomGroupBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchIntercomGroupMemberBase.vb
Namespace Schema
    Partial Class SwitchIntercomGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchMemory.vb
Namespace Schema
    Partial Class SwitchMemory
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchOfficeHuntGroupBase.vb
Namespace Schema
    Partial Class SwitchOfficeHuntGroupBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchOfficeHuntGroupMemberBase.vb
Namespace Schema
    Partial Class SwitchOfficeHuntGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchPackageAssoc.vb
Namespace Schema
    Partial Class SwitchPackageAssoc
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchPackageBySoftwareLoad.vb
Namespace Schema
    Partial Class SwitchPackageBySoftwareLoad
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchPackageBySoftwareLoad"
    End Class
End Namespace

' Schema/SwitchPortCaptureDetail.vb
Namespace Schema
    Partial Class SwitchPortCaptureDetail
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchPortCaptureMain.vb
Namespace Schema
    Partial Class SwitchPortCaptureMain
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchRefresh.vb
Namespace Schema
    Partial Class SwitchRefresh
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSchema.vb
Namespace Schema
    Partial Class PortGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "PortGroup"
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchCommonSetting
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchCommonSetting"
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchGlobalSetting
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchGlobalSetting"
    End Class
End Namespace

' Schema/SwitchScriptActionArgAssoc.vb
Namespace Schema
    Partial Class SwitchScriptActionArgAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchScriptActionArgAssoc"
    End Class
End Namespace

' Schema/SwitchScriptCode.vb
Namespace Schema
    Partial Class SwitchScriptCode
        Public Const TblName As String = "SwitchScriptCode"
    End Class
End Namespace

' Schema/SwitchScriptHistory.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchScriptHistory
            Public Const ViewNameShared As String = "SwitchScriptHistory"
        End Class
    End Class
End Namespace

' Schema/SwitchScriptMain.vb
Namespace Schema
    Partial Class SwitchScriptMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchScriptMain"
    End Class
End Namespace

' Schema/SwitchScriptParameter.vb
Namespace Schema
    Partial Class SwitchScriptParameter
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchScriptParameter"
    End Class
End Namespace

' Schema/SwitchScriptWorkFlowAssociationCancel.vb
Namespace Schema
    Partial Class SwitchScriptRelease
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchScriptTableAssoc
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchScriptWorkFlowAssociationCancelFld
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSettingDefinition.vb
Namespace Schema
    Partial Class SwitchSettingDefinition
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSettingDefinition"
    End Class
End Namespace

' Schema/SwitchSettingsCisco.vb
Namespace Schema
    Partial Class SwitchSettingsCisco
        Public Const TblName As String = "SwitchSettingsCisco"
    End Class
End Namespace

' Schema/SwitchSoftwareLoad.vb
Namespace Schema
    Partial Class SwitchSoftwareLoad
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSoftwareLoad"
    End Class
End Namespace

' Schema/SwitchSpecificDef.vb
Namespace Schema
    Partial Class SwitchSpecificDef
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSpeedDialGroupMember.vb
Namespace Schema
    Partial Class SwitchSpeedDialGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSpeedDialGroupUser.vb
Namespace Schema
    Partial Class SwitchSpeedDialGroupUserBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSyncDaily.vb
Namespace Schema
    Partial Class SwitchSyncDaily
        Public Const TblName As String = "SwitchSyncDaily"
    End Class
End Namespace

' Schema/SwitchSyncFieldAssociation.vb
Namespace Schema
    Partial Class SwitchSyncFieldAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncFieldAssociation"
    End Class
End Namespace

' Schema/SwitchSyncImportLog.vb
Namespace Schema
    Partial Class SwitchSyncImportLog
        Public Const TblName As String = "SwitchSyncImportLog"
    End Class
End Namespace

' Schema/SwitchSyncLog.vb
Namespace Schema
    Partial Class SwitchSyncLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncLog"
    End Class
End Namespace

' Schema/SwitchSyncLogDetails.vb
Namespace Schema
    Partial Class SwitchSyncLogDetails
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncLogDetails"
    End Class
End Namespace

' Schema/SwitchSyncLogFull.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncLogFull
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchSyncLogFull"
        End Class
    End Class
End Namespace

' Schema/SwitchSyncRecurrenceMain.vb
Namespace Schema
    Partial Class SwitchSyncRecurrenceMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncRecurrenceMain"
    End Class
End Namespace

' Schema/SwitchSyncRequestAssoc.vb
Namespace Schema
    Partial Class SwitchSyncRequestAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncRequestAssoc"
    End Class
End Namespace

' Schema/SwitchSyncSchedule.vb
Namespace Schema
    Partial Class SwitchSyncSchedule
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncSchedule"
    End Class
End Namespace

' Schema/SwitchSyncScheduleDetail.vb
Namespace Schema
    Partial Class SwitchSyncScheduleDetail
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncScheduleDetail"
    End Class
End Namespace

' Schema/SwitchSyncScheduleLastRuntime.vb
Namespace Schema
    Partial Class SwitchSyncScheduleLastRuntime
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncScheduleLastRuntime"
    End Class
End Namespace

' Schema/SwitchSyncScriptArgs.vb
Namespace Schema
    Partial Class SwitchSyncScriptArgs
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchSyncScriptArgs"
    End Class
End Namespace

' Schema/SwitchSyncSetDeviceList.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncSetDeviceList
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SwitchSyncWeekly.vb
Namespace Schema
    Partial Class SwitchSyncWeekly
        Public Const TblName As String = "SwitchSyncWeekly"
    End Class
End Namespace

' Schema/Switch_Call_Center.vb
Namespace Schema
    Partial Class SwitchHotLineIndex
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchHotLineIndex"
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchWarmLineIndex
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchWarmLineIndex"
    End Class
End Namespace

' Schema/Switch_Hunt_Groups.vb
Namespace Schema
    Partial Class SwitchHuntGroup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchHuntGroup"
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchHuntGroupMember
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchHuntGroupMember"
    End Class
End Namespace

' Schema/SystemBulkEdit.vb
Namespace Schema
    Partial Class SystemBulkEdit
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemBulkEdit"
    End Class
End Namespace

' Schema/SystemDataChangeDetail.vb
Namespace Schema
    Partial Class SystemDataChangeDetail
        Public Const TblName As String = "SystemDataChangeDetail"
    End Class
End Namespace

' Schema/SystemDataChangeSyncError.vb
Namespace Schema
    Partial Class SystemDataChangeSyncError
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemDataChangeSyncError"
    End Class
End Namespace

' Schema/SystemDeletedRecordChange.vb
Namespace Schema
    Partial Class SystemDeletedRecordChange
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemDeletedRecordChange"
    End Class
End Namespace

' Schema/SystemDeletedRecordReference.vb
Namespace Schema
    Partial Class SystemDeletedRecordReference
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemDeletedRecordReference"
    End Class
End Namespace

' Schema/SystemMetadataAssociation.vb
Namespace Schema
    Partial Class SystemMetadataAssociation
        Public Const TblName As String = "SystemMetadataAssociation"
    End Class
End Namespace

' Schema/SystemMetadataAssociationPending.vb
Namespace Schema
    Partial Class SystemMetadataAssociationPending
        Public Const TblName As String = "SystemMetadataAssociationPending"
    End Class
End Namespace

' Schema/SystemMetadataHistory.vb
Namespace Schema
    Partial Class SystemMetadataHistory
        Public Const TblName As String = "SystemMetadataHistory"
    End Class
End Namespace

' Schema/SystemMetadataLibrary.vb
Namespace Schema
    Partial Class SystemMetadataLibrary
        Public Const TblName As String = "SystemMetadataLibrary"
    End Class
End Namespace

' Schema/SystemMetadataMain.vb
Namespace Schema
    Partial Class LastLayoutByUser
        Public Const TblName As String = "LastLayoutByUser"
    End Class
End Namespace
Namespace Schema
    Partial Class MetadataByUser
        Public Const TblName As String = "MetadataByUser"
    End Class
End Namespace
Namespace Schema
    Partial Class SystemMetadataMain
        Public Const TblName As String = "SystemMetadataMain"
    End Class
End Namespace
Namespace Schema
    Partial Class SystemMetadataMainPending
        Public Const TblName As String = "SystemMetadataMainPending"
    End Class
End Namespace

' Schema/SystemMetadataProfileAssoc.vb
Namespace Schema
    Partial Class SystemMetadataProfileAssoc
        Public Const TblName As String = "SystemMetadataProfileAssoc"
    End Class
End Namespace

' Schema/SystemMetadataUserAssoc.vb
Namespace Schema
    Partial Class SystemMetadataUserAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemMetadataUserAssoc"
    End Class
End Namespace

' Schema/SystemPendingNew.vb
Namespace Schema
    Partial Class SystemPendingNew
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemPendingNew"
    End Class
End Namespace

' Schema/SystemRecentList.vb
Namespace Schema
    Partial Class SystemRecentList
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemRecentList"
    End Class
End Namespace

' Schema/SystemSchema_StoredData.AppearanceByUser.vb
Namespace Schema
    Partial Class AppearanceByUser
        Partial Class LastReportByUser
            Private m_DbFields As DBFieldCollection
            Public Const TblName As String = "LastReportByUser"
        End Class
    End Class
End Namespace

' Schema/SystemTaskListTasks.vb
Namespace Schema
    Partial Class SystemTaskListTasks
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemTaskListTasks"
    End Class
End Namespace

' Schema/SystemUserMonitor.vb
Namespace Schema
    Partial Class SystemUserMonitor
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemUserMonitor"
    End Class
End Namespace

' Schema/TDMToVoipProjectLogItems.vb
Namespace Schema
    Partial Class TDMToVoipProjectLogItems
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TDMToVoipProjectLogItems"
    End Class
End Namespace

' Schema/TDMToVoipProjectLogSession.vb
Namespace Schema
    Partial Class TDMToVoipProjectLogSession
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TDMToVoipProjectLogSession"
    End Class
End Namespace

' Schema/TDMToVoipTranslationItems.vb
Namespace Schema
    Partial Class TDMToVoipTranslationItems
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TDMToVoipTranslationItems"
    End Class
End Namespace

' Schema/TDMToVoipTranslationMain.vb
Namespace Schema
    Partial Class TDMToVoipTranslationMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TDMToVoipTranslationMain"
    End Class
End Namespace

' Schema/TableSchema.vb
Namespace Schema
    Partial Class SwitchSyncHistory
        Public Const TblName As String = "SwitchSyncHistory"
    End Class
End Namespace
Namespace Schema
    Partial Class SwitchSyncHistoryChangeAssoc
        Public Const TblName As String = "SwitchSyncHistoryChangeAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class TDMToVoipAssociationItems
        Public Const TblName As String = "TDMToVoipAssociationItems"
    End Class
End Namespace
Namespace Schema
    Partial Class TDMToVoipAssociationMain
        Public Const TblName As String = "TDMToVoipAssociationMain"
    End Class
End Namespace

' Schema/TollTicketMain.vb
Namespace Schema
    Partial Class TollTicketMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TollTicketMain"
    End Class
End Namespace

' Schema/TollTicketsCallRecordsUpdate.vb
Namespace Schema
    Partial Class TollTicketsCallRecordsUpdate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TollTicketsCallRecordsUpdate"
    End Class
End Namespace

' Schema/UCEState.vb
Namespace Schema
    Partial Class UCEState
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UCE_State"
    End Class
End Namespace

' Schema/UFSummaryProject.vb
Namespace Schema
    Partial Class UFSummaryProject
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UFSummaryProject"
    End Class
End Namespace

' Schema/UFSummaryProjectSiteAssoc.vb
Namespace Schema
    Partial Class UFSummaryProjectSiteAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UFSummaryProjectSiteAssoc"
    End Class
End Namespace

' Schema/UM8700MailboxCallProcessor.vb
Namespace Schema
    Partial Class UM8700MailboxCallProcessor
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UM8700MailboxCallProcessor"
    End Class
End Namespace

' Schema/UM8700MailboxSubscriber.vb
Namespace Schema
    Partial Class UM8700MailboxDistributionList
        Public Const TblName As String = "UM8700MailboxDistributionList"
    End Class
End Namespace
Namespace Schema
    Partial Class UM8700MailboxSubscriber
        Public Const TblName As String = "UM8700MailboxSubscriber"
    End Class
End Namespace

' Schema/UM8700PasswordReset.vb
Namespace Schema
    Partial Class UM8700PasswordReset
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UM8700PasswordReset"
    End Class
End Namespace

' Schema/UnbilledCallRecordDetail.vb
Namespace Schema
    Partial Class View
        Partial Class UnbilledCallRecordDetail
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "UnbilledCallRecordDetail"
        End Class
    End Class
End Namespace

' Schema/Unique_Cairs_Schema.vb
Namespace Schema
    Partial Class RMSubscribers
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "RMSubscribers"
    End Class
End Namespace
Namespace Schema
    Partial Class ResourceManagerMain
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
Namespace Schema
    Partial Class TCOCustomerCodeAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TCOCustomerCodeAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class TCODirectAccountAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TCODirectAccountAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class TCOGroupUserAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "TCOGroupUserAssoc"
    End Class
End Namespace

' Schema/UserActivityLogConversionTask.vb
Namespace Schema
    Partial Class UserActivityLogConversionTask
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserActivityLogConversionTask"
    End Class
End Namespace

' Schema/UserActivityLogFieldDetail.vb
Namespace Schema
    Partial Class UserActivityLogFieldDetail
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserActivityLogFieldDetail"
    End Class
End Namespace

' Schema/UserActivityLogPrimaryRecord.vb
Namespace Schema
    Partial Class UserActivityLogPrimaryRecord
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserActivityLogPrimaryRecord"
    End Class
End Namespace

' Schema/UserBetaFeature.vb
Namespace Schema
    Partial Class UserBetaFeature
        Public Const TblName As String = "UserBetaFeature"
    End Class
End Namespace

' Schema/UserClientCertificateAuthorization.vb
Namespace Schema
    Partial Class UserClientCertificateAuthorization
        Public Const TblName As String = "UserClientCertificateAuthorization"
    End Class
End Namespace

' Schema/UserLookup.vb
Namespace Schema
    Partial Class UserLookup
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserLookup"
    End Class
End Namespace
Namespace Schema
    Partial Class UserOrgAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserOrgAssociation"
    End Class
End Namespace
Namespace Schema
    Partial Class UserSiteAssociation
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserSiteAssociation"
    End Class
End Namespace

' Schema/UserReferenceLastPasswords.vb
Namespace Schema
    Partial Class UserReferenceLastPasswords
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserReferenceLastPasswords"
    End Class
End Namespace

' Schema/UserSettingsFavorites.vb
Namespace Schema
    Partial Class UserSettingsFavorites
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserSettingsFavorites"
    End Class
End Namespace

' Schema/VendorImportedCallRecord.vb
Namespace Schema
    Partial Class VendorImportedCallRecord
        Public Const TblName As String = "VendorImportedCallRecord"
    End Class
End Namespace

' Schema/VendorInvoiceExchangeRate.vb
Namespace Schema
    Partial Class VendorInvoiceExchangeRate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "VendorInvoiceExchangeRate"
    End Class
End Namespace

' Schema/VendorInvoiceImportFileRawDataRow.vb
Namespace Schema
    Partial Class VendorInvoiceImportFileRawDataRow
        Public Const TblName As String = "VendorInvoiceImportFileRawDataRow"
    End Class
End Namespace

' Schema/VendorInvoiceStatus.vb
Namespace Schema
    Partial Class VendorInvoiceStatus
        Public Const TblName As String = "VendorInvoiceStatus"
    End Class
End Namespace

' Schema/VendorMediaImportDelimeter.vb
Namespace Schema
    Partial Class VendorMediaImportDelimeter
        Public Const TblName As String = "VendorMediaImportDelimeter"
    End Class
End Namespace

' Schema/VendorMediaImportProjectFileList.vb
Namespace Schema
    Partial Class View
        Partial Class VendorMediaImportProjectFileList
            Public Const ViewNameShared As String = "VendorMediaImportProjectFileList"
        End Class
    End Class
End Namespace

' Schema/VendorMediaImportProjectFileRawDataRow.vb
Namespace Schema
    Partial Class VendorMediaImportProjectFileRawDataRow
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/VendorMediaImportTemplateCallType.vb
Namespace Schema
    Partial Class VendorMediaImportTemplateCallType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "VendorMediaImportTemplateCallType"
    End Class
End Namespace

' Schema/VendorMediaImportTemplateList.vb
Namespace Schema
    Partial Class View
        Partial Class VendorMediaImportTemplateList
            Public Const ViewNameShared As String = "VendorMediaImportTemplateList"
        End Class
    End Class
End Namespace

' Schema/VendorMediaImportTemplateRowFilter.vb
Namespace Schema
    Partial Class VendorMediaImportTemplateRowFilter
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "VendorMediaImportTemplateRowFilter"
    End Class
End Namespace

' Schema/Version.vb
Namespace Schema
    Partial Class Version
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/View.103.vb
Namespace Schema
    Partial Class View
        Partial Class NewWorkFlowComponents
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "NewWorkFlowComponents"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class NewWorkFlowFieldView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "NewWorkFlowFieldView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkFlowFieldDropDownValues
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkFlowFieldDropDownValues"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkFlowWorkCenterView
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.107.vb
Namespace Schema
    Partial Class View
        Partial Class WorkOrderHeader
            Public Const ViewNameShared As String = "WorkOrderHeader"
        End Class
    End Class
End Namespace

' Schema/View.108.vb
Namespace Schema
    Partial Class View
        Partial Class TollTicketControlNumbersStatus
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "TollTicketControlNumbersStatus"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkOrderLastActivity
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkOrderLastActivity"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkOrderLastUserActivity
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkOrderLastUserActivity"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkOrderNoteList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkOrderNoteList"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkOrderStatic
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkOrderStatic"
        End Class
    End Class
End Namespace

' Schema/View.109.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncNSetMain
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncSetDeviceButtonList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchSyncSetDeviceButtonList"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncSetDeviceList
            Public Const ViewNameShared As String = "SwitchSyncSetDeviceList"
        End Class
    End Class
End Namespace

' Schema/View.110.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncNSetDeviceList
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.111.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncNSetDeviceList
            Public Const ViewNameShared As String = "SwitchSyncNSetDeviceList"
        End Class
    End Class
End Namespace

' Schema/View.2.10.vb
Namespace Schema
    Partial Class View
        Partial Class SetFeaturesByButton
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SetFeaturesByButton"
        End Class
    End Class
End Namespace

' Schema/View.2.13.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchSyncNSetMain
            Public Const ViewNameShared As String = "SwitchSyncNSetMain"
        End Class
    End Class
End Namespace

' Schema/View.2.8.vb
Namespace Schema
    Partial Class View
        Partial Class CellPhoneCustomerCode
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CellPhoneCustomerCode"
        End Class
    End Class
End Namespace

' Schema/View.21.vb
Namespace Schema
    Partial Class View
        Partial Class BillingRunMenuListView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillingRunMenuListView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedBilledVendorCallChargeRejected
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "DynamicEnhancedBilledVendorCallChargeRejected"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedBilledVendorCallRejected
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "DynamicEnhancedBilledVendorCallRejected"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedUnbilledVendorRejectedBase
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedUnbilledVendorRejectedCallCharges
            Public Const ViewNameShared As String = "DynamicEnhancedUnbilledVendorRejectedCallCharges"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class DynamicEnhancedUnbilledVendorRejectedCalls
            Public Const ViewNameShared As String = "DynamicEnhancedUnbilledVendorRejectedCalls"
        End Class
    End Class
End Namespace

' Schema/View.3.4.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchScriptArgsToParameters
            Public Const ViewNameShared As String = "SwitchScriptArgsToParameters"
        End Class
    End Class
End Namespace

' Schema/View.32.vb
Namespace Schema
    Partial Class View
        Partial Class AssignedInvReportEquipmentServiceBilled
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AssignedInvReportEquipmentServiceBilled"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class AssignedInvReportWorkOrders
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "AssignedInvReportWorkOrders"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BilledHistoryOneTimeByExtension
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BilledHistoryOneTimeByExtension"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BilledHistoryRecurEquipmentByExtDate
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BilledHistoryRecurEquipmentByExtDate"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BilledHistoryRecurringByExtension
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BilledHistoryRecurringByExtension"
        End Class
    End Class
End Namespace

' Schema/View.33.vb
Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByAssignment
            Public Const ViewNameShared As String = "BillReportOneTimeByAssignment"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByOrgAndAssignment
            Public Const ViewNameShared As String = "BillReportOneTimeByOrgAndAssignment"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByOrganization
            Public Const ViewNameShared As String = "BillReportOneTimeByOrganization"
        End Class
    End Class
End Namespace

' Schema/View.4.2.vb
Namespace Schema
    Partial Class View
        Partial Class OutOfRangeButtons
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "OutOfRangeButtons"
        End Class
    End Class
End Namespace

' Schema/View.4.4.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchCommonSettingsDetailed
            Public Const ViewNameShared As String = "SwitchCommonSettingsDetailed"
        End Class
    End Class
End Namespace

' Schema/View.43.vb
Namespace Schema
    Partial Class View
        Partial Class ConfSetSyncPrimaryAppExisting
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConfSetSyncPrimaryAppExisting"
        End Class
    End Class
End Namespace

' Schema/View.5.3.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchScriptAssociation
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SwitchScriptAssociation"
        End Class
    End Class
End Namespace

' Schema/View.76.vb
Namespace Schema
    Partial Class [View]
        Partial Class EmailAttachmentCount
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "EmailAttachmentCount"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class [View]
        Partial Class EmailLoggingWithCount
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "EmailLoggingWithCount"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class [View]
        Partial Class MultilineHuntGroupManagment
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "MultilineHuntGroupManagment"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class [View]
        Partial Class OrganizationSearch
            Public Const ViewNameShared As String = "OrganizationSearch"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class [View]
        Partial Class WorkProjectNoteList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkProjectNoteList"
        End Class
    End Class
End Namespace

' Schema/View.82.vb
Namespace Schema
    Partial Class View
        Partial Class SetsBySwitch
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.88.vb
Namespace Schema
    Partial Class View
        Partial Class CellPhoneList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "CellPhoneList"
        End Class
    End Class
End Namespace

' Schema/View.89.vb
Namespace Schema
    Partial Class View
        Partial Class SpeedDialGroupManagement
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SpeedDialGroupManagement"
        End Class
    End Class
End Namespace

' Schema/View.90.vb
Namespace Schema
    Partial Class View
        Partial Class SubscriberBillingAccountView
            Public Const ViewNameShared As String = "SubscriberBillingAccountView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SubscriberBillingAuthCodeView
            Public Const ViewNameShared As String = "SubscriberBillingAuthCodeView"
        End Class
    End Class
End Namespace

' Schema/View.91.vb
Namespace Schema
    Partial Class View
        Partial Class SubscriberMainView
            Public Const ViewNameShared As String = "SubscriberMainView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SubscriberUnofficialDetail
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.92.vb
Namespace Schema
    Partial Class View
        Partial Class SubscriberAccountCurrentView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SubscriberAccountCurrentView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SubscriberNotesView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "SubscriberNotesView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class SubscriberUnofficialDetail
            Public Const ViewNameShared As String = "SubscriberUnofficialDetail"
        End Class
    End Class
End Namespace

' Schema/View.93.vb
Namespace Schema
    Partial Class View
        Partial Class ActiveSwitchFeatures
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ActiveSwitchFeatures"
        End Class
    End Class
End Namespace

' Schema/View.98.vb
Namespace Schema
    Partial Class View
        Partial Class RecordLockList
            Public Const ViewNameShared As String = "RecordLockList"
        End Class
    End Class
End Namespace

' Schema/View.BilledHistoryOnetimeEquipmentByExtDate.vb
Namespace Schema
    Partial Class View
        Partial Class BilledHistoryOnetimeEquipmentByExtDate
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BilledHistoryOnetimeEquipmentByExtDate"
        End Class
    End Class
End Namespace

' Schema/View.BillingCertifiedPeriodList.vb
Namespace Schema
    Partial Class View
        Partial Class BillingCertifiedPeriodList
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillingCertifiedPeriodList"
        End Class
    End Class
End Namespace

' Schema/View.BillingPeriodChargeExpectedOwnership.vb
Namespace Schema
    Partial Class View
        Partial Class BillingPeriodChargeExpectedOwnership
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BillingPeriodChargeExpectedOwnership"
        End Class
    End Class
End Namespace

' Schema/View.BillingUncertifiedBillsList.vb
Namespace Schema
    Partial Class View
        Partial Class BillingUncertifiedBillsList
            Public Const ViewNameShared As String = "BillingUncertifiedBillsList"
        End Class
    End Class
End Namespace

' Schema/View.BuildingCableService.vb
Namespace Schema
    Partial Class View
        Partial Class BuildingCableService
            Public Const ViewNameShared As String = "BuildingCableService"
        End Class
    End Class
End Namespace

' Schema/View.BuildingSiteView.vb
Namespace Schema
    Partial Class View
        Partial Class BuildingSiteView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "BuildingSiteView"
        End Class
    End Class
End Namespace

' Schema/View.CircuitAlternateNameList.vb
Namespace Schema
    Partial Class View
        Partial Class CircuitAlternateNameList
            Public Const ViewNameShared As String = "CircuitAlternateNameList"
        End Class
    End Class
End Namespace

' Schema/View.ConfiguredSetsSwitch.vb
Namespace Schema
    Partial Class View
        Partial Class ConfiguredSetsSwitch
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "ConfiguredSetsSwitch"
        End Class
    End Class
End Namespace

' Schema/View.CustomerCodeAccountHistory.vb
Namespace Schema
    Partial Class View
        Partial Class CustomerCodeAccountHistory
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.CustomerCodeActiveAccounts.vb
Namespace Schema
    Partial Class View
        Partial Class CustomerCodeActiveAccounts
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.CustomerCodeFunding.vb
Namespace Schema
    Partial Class View
        Partial Class CustomerCodeFunding
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.OrganizationSearch.vb
Namespace Schema
    Partial Class View
        Partial Class OrganizationSearch
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View.PortalCallsByCallType.vb
Namespace Schema
    Partial Class View
        Partial Class PortalCallsByCallType
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortalCallsByCallType"
        End Class
    End Class
End Namespace

' Schema/View.PortalCallsByExtension.vb
Namespace Schema
    Partial Class View
        Partial Class PortalCallsByExtension
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortalCallsByExtension"
        End Class
    End Class
End Namespace

' Schema/View.PortalCurrentCharges.vb
Namespace Schema
    Partial Class View
        Partial Class PortalCurrentCharges
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortalCurrentCharges"
        End Class
    End Class
End Namespace

' Schema/View.PortalCurrentChargesTotal.vb
Namespace Schema
    Partial Class View
        Partial Class PortalCurrentChargesTotal
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortalCurrentChargesTotal"
        End Class
    End Class
End Namespace

' Schema/View.PortalRunningBalance.vb
Namespace Schema
    Partial Class View
        Partial Class PortalRunningBalance
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "PortalRunningBalance"
        End Class
    End Class
End Namespace

' Schema/View.SetManagement.vb
Namespace Schema
    Partial Class View
        Partial Class SetManagement
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/View01_A.vb
Namespace Schema
    Partial Class View
        Partial Class BillReportOneTimeByVendor
            Public Const ViewNameShared As String = "BillReportOneTimeByVendor"
        End Class
    End Class
End Namespace

' Schema/ViewAndFunctionSchemaDef.vb
Namespace Schema
    Partial Class View
        Partial Class WorkFlowDataFieldsView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkFlowDataFieldsView"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkFlowWorkCenterTimeFrames
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkFlowWorkCenterTimeFrames"
        End Class
    End Class
End Namespace
Namespace Schema
    Partial Class View
        Partial Class WorkFlowWorkCenterView
            Public Const ViewNameShared As String = "WorkFlowWorkCenterView"
        End Class
    End Class
End Namespace

' Schema/View_SetMainScriptHistory.vb
Namespace Schema
    Partial Class View
        Partial Class SetMainScriptHistory
            Public Const ViewNameShared As String = "SetMainScriptHistory"
        End Class
    End Class
End Namespace

' Schema/View_SwitchScriptHistoryDetail.vb
Namespace Schema
    Partial Class View
        Partial Class SwitchScriptHistoryDetail
            Public Const ViewNameShared As String = "SwitchScriptHistoryDetail"
        End Class
    End Class
End Namespace

' Schema/Views.9.vb
Namespace Schema
    Partial Class View
        Partial Class SetManagementList
            Public Const ViewNameShared As String = "SetManagementList"
        End Class
    End Class
End Namespace

' Schema/Warehouse.vb
Namespace Schema
    Partial Class Warehouse
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "Warehouse"
    End Class
End Namespace

' Schema/WorkFlowMain.vb
Namespace Schema
    Partial Class WorkFlowMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkFlowMain"
    End Class
End Namespace

' Schema/WorkFlowSiteAssoc.vb
Namespace Schema
    Partial Class WorkFlowSiteAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkFlowSiteAssoc"
    End Class
End Namespace

' Schema/WorkFlowTimeFrameAssoc.vb
Namespace Schema
    Partial Class WorkFlowTimeFrameAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkFlowTimeFrameAssoc"
    End Class
End Namespace

' Schema/WorkFlows.vb
Namespace Schema
    Partial Class WorkFlows
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkFlows"
    End Class
End Namespace

' Schema/WorkOrderActivity.vb
Namespace Schema
    Partial Class WorkOrderActivity
        Public Const TblName As String = "WorkOrderActivity"
    End Class
End Namespace

' Schema/WorkOrderCategory.vb
Namespace Schema
    Partial Class WorkOrderCategory
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkOrderCategory"
    End Class
End Namespace

' Schema/WorkOrderCompLastActionView.vb
Namespace Schema
    Partial Class View
        Partial Class WorkOrderCompLastActionView
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkOrderCompLastActionView"
        End Class
    End Class
End Namespace

' Schema/WorkOrderExternalSystemSyncFieldDefault.vb
Namespace Schema
    Partial Class WorkOrderExternalSystemSyncFieldDefault
        Public Const TblName As String = "WorkOrderExternalSystemSyncFieldDefault"
    End Class
End Namespace

' Schema/WorkOrderExternalSystemSyncFieldMap.vb
Namespace Schema
    Partial Class WorkOrderExternalSystemSyncFieldMap
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/WorkProjectFullApprovalStatus.vb
Namespace Schema
    Partial Class View
        Partial Class WorkProjectFullApprovalStatus
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkProjectFullApprovalStatus"
        End Class
    End Class
End Namespace

' Schema/WorkProjectFullApprovalStatusComponents.vb.vb
Namespace Schema
    Partial Class View
        Partial Class WorkProjectFullApprovalStatusComponents
            Public Const ViewNameShared As String = "WorkProjectFullApprovalStatusComponents"
        End Class
    End Class
End Namespace

' Schema/WorkProjectFullApprovalStatusTCO.vb.vb
Namespace Schema
    Partial Class View
        Partial Class WorkProjectFullApprovalStatusTCO
            Public Const ViewNameShared As String = "WorkProjectFullApprovalStatusTCO"
        End Class
    End Class
End Namespace

' Schema/WorkProjectRMApprovalSource.2.vb
Namespace Schema
    Partial Class View
        Partial Class WorkProjectRMApprovalSource
            Private m_DbFields As DBFieldCollection
            Public Const ViewNameShared As String = "WorkProjectRMApprovalSource"
        End Class
    End Class
End Namespace

' Schema/_Subscribers.vb
Namespace Schema
    Partial Class CommandingOfficer
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CommandingOfficer"
    End Class
End Namespace
Namespace Schema
    Partial Class SupervisingManager
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SupervisingManager"
    End Class
End Namespace
Namespace Schema
    Partial Class SupervisingManagerOrgAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SupervisingManagerOrgAssoc"
    End Class
End Namespace
Namespace Schema
    Partial Class SupervisingManagerSiteAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SupervisingManagerSiteAssoc"
    End Class
End Namespace
