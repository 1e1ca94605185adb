' Members that schema classes of this folder use and that none of their other parts declares:
' the field collection their GetFields fills, and the table or view name that Unique.DTO gives
' for the class (Unique.DTO.Table.<Class> / Unique.DTO.View.<Class>). One block per source file.

' Schema/AccountStatusChangeType.vb
Namespace Schema
    Partial Class AccountStatusChangeType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AccountStatusChangeType"
    End Class
End Namespace

' Schema/AddressType.vb
Namespace Schema
    Partial Class AddressType
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AddressType"
    End Class
End Namespace

' Schema/ApplicationAccessAttemptLog.vb
Namespace Schema
    Partial Class ApplicationAccessAttemptLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ApplicationAccessAttemptLog"
    End Class
End Namespace

' Schema/ArchiveHistory.vb
Namespace Schema
    Partial Class ArchiveHistory
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ArchiveHistory"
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

' Schema/BillingFundedProgramPartialTransferResolutionMain.vb
Namespace Schema
    Partial Class BillingFundedProgramPartialTransferResolutionMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "BillingFundedProgramPartialTransferResolutionMain"
    End Class
End Namespace

' Schema/BulkChangeProject.vb
Namespace Schema
    Partial Class BulkChangeProject
        Public Const TblName As String = "BulkChangeProject"
    End Class
End Namespace

' Schema/CallUpdateLog.vb
Namespace Schema
    Partial Class CallUpdateLog
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CallUpdateLog"
    End Class
End Namespace

' Schema/ClassOfServiceName.vb
Namespace Schema
    Partial Class ClassOfServiceName
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ClassOfServiceName"
    End Class
End Namespace

' Schema/ConferenceParticipantMaster.vb
Namespace Schema
    Partial Class ConferenceParticipantMaster
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ConferenceParticipantMaster"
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

' Schema/EmailTemplate.vb
Namespace Schema
    Partial Class EmailTemplate
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "EmailTemplate"
    End Class
End Namespace

' Schema/EquipmentReportCategory.vb
Namespace Schema
    Partial Class EquipmentReportCategory
        Public Const TblName As String = "EquipmentReportCategory"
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

' Schema/Last911Directory.vb
Namespace Schema
    Partial Class Last911Directory
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "Last911Directory"
    End Class
End Namespace

' Schema/Manufacturer.vb
Namespace Schema
    Partial Class Manufacturer
        Public Const TblName As String = "Manufacturer"
    End Class
End Namespace

' Schema/ObjectStorage.vb
Namespace Schema
    Partial Class ObjectStorage
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ObjectStorage"
    End Class
End Namespace

' Schema/OperatorCountry.vb
Namespace Schema
    Partial Class OperatorCountry
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "OperatorCountry"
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

' Schema/PasswordDictionary.vb
Namespace Schema
    Partial Class PasswordDictionary
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "PasswordDictionary"
    End Class
End Namespace

' Schema/PublicOrganization.vb
Namespace Schema
    Partial Class PublicOrganization
        Public Const TblName As String = "PublicOrganization"
    End Class
End Namespace

' Schema/QTelCallDataRateMapping.vb
Namespace Schema
    Partial Class QTelCallDataRateMapping
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "QTelCallDataRateMapping"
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

' Schema/SchemaStoredData_StoredData.vb
Namespace Schema
    Partial Class SchemaStoredData
        Partial Class LastReportByUser
            Private m_DbFields As DBFieldCollection
            Public Const TblName As String = "LastReportByUser"
        End Class
    End Class
End Namespace

' Schema/ServiceExceptionLog.vb
Namespace Schema
    Partial Class ServiceExceptionLog
        Public Const TblName As String = "ServiceExceptionLog"
    End Class
End Namespace

' Schema/SessionStorage.vb
Namespace Schema
    Partial Class SessionStorage
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SessionStorage"
    End Class
End Namespace

' Schema/SetMainScriptHistoryAssoc.vb
Namespace Schema
    Partial Class SetMainScriptHistoryAssoc
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SetMainScriptHistoryAssoc"
    End Class
End Namespace

' Schema/SwitchFeature.vb
Namespace Schema
    Partial Class SwitchFeature
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SwitchFeature"
    End Class
End Namespace

' Schema/SystemBulkEdit.vb
Namespace Schema
    Partial Class SystemBulkEdit
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SystemBulkEdit"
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

' Schema/SystemMetadataHistory.vb
Namespace Schema
    Partial Class SystemMetadataHistory
        Public Const TblName As String = "SystemMetadataHistory"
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

' Schema/UFSummaryProject.vb
Namespace Schema
    Partial Class UFSummaryProject
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UFSummaryProject"
    End Class
End Namespace

' Schema/UserActivityLogConversionTask.vb
Namespace Schema
    Partial Class UserActivityLogConversionTask
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserActivityLogConversionTask"
    End Class
End Namespace

' Schema/UserSettingsFavorites.vb
Namespace Schema
    Partial Class UserSettingsFavorites
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "UserSettingsFavorites"
    End Class
End Namespace

' Schema/VendorInvoiceStatus.vb
Namespace Schema
    Partial Class VendorInvoiceStatus
        Public Const TblName As String = "VendorInvoiceStatus"
    End Class
End Namespace

' Schema/WorkFlowMain.vb
Namespace Schema
    Partial Class WorkFlowMain
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "WorkFlowMain"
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

' Schema/AuthorizationCodeDeleted.vb
Namespace Schema
    Partial Class AuthorizationCodeDeleted
        Public Const TblName As String = "AuthorizationCodeDeleted"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BaseBillingDiscrepancyByType.vb
Namespace Schema
    Partial Class BaseBillingDiscrepancyByType
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BillingDiscrepancyCallRecord.vb
Namespace Schema
    Partial Class BillingDiscrepancyCallRecord
        Public Const TblName As String = "BillingDiscrepancyCallRecord"
    End Class
End Namespace

' Schema/BillingDiscrepancyOneTimeCharge.vb
Namespace Schema
    Partial Class BillingDiscrepancyOneTimeCharge
        Public Const TblName As String = "BillingDiscrepancyOneTimeCharge"
    End Class
End Namespace

' Schema/BillingDiscrepancyRecurringCharge.vb
Namespace Schema
    Partial Class BillingDiscrepancyRecurringCharge
        Public Const TblName As String = "BillingDiscrepancyRecurringCharge"
    End Class
End Namespace

' Schema/BillingFundedProgramImportTemplateColumnMapping.vb
Namespace Schema
    Partial Class BillingFundedProgramImportTemplateColumnMapping
        Public Const TblName As String = "BillingFundedProgramImportTemplateColumnMapping"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/BillingFundedProgramImportTemplateFailureLog.vb
Namespace Schema
    Partial Class BillingFundedProgramImportTemplateFailureLog
        Public Const TblName As String = "BillingFundedProgramImportTemplateFailureLog"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/CiscoRoutePartitionStandardButtonAssociation.vb
Namespace Schema
    Partial Class CiscoRoutePartitionStandardButtonAssociation
        Public Const TblName As String = "CiscoRoutePartitionStandardButtonAssociation"
        Private m_DbFields As DBFieldCollection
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

' Schema/ControlNumberAutomaticCreationLog.vb
Namespace Schema
    Partial Class ControlNumberAutomaticCreationLog
        Public Const TblName As String = "ControlNumberAutomaticCreationLog"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/CoreDisplayFieldPositionUser.vb
Namespace Schema
    Partial Class CoreDisplayFieldPositionUser
        Public Const TblName As String = "CoreDisplayFieldPositionUser"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/CoreDisplaySystem.vb
Namespace Schema
    Partial Class CoreDisplaySystem
        Public Const TblName As String = "CoreDisplaySystem"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/CoreDisplayUser.vb
Namespace Schema
    Partial Class CoreDisplayUser
        Public Const TblName As String = "CoreDisplayUser"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMActiveCall.vb
Namespace Schema
    Partial Class MMActiveCall
        Public Const TblName As String = "MMActiveCall"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMAllowedDialPattern.vb
Namespace Schema
    Partial Class MMAllowedDialPattern
        Public Const TblName As String = "MMAllowedDialPattern"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMCallArchive.vb
Namespace Schema
    Partial Class MMCallArchive
        Public Const TblName As String = "MMCallArchive"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMCallRecord.vb
Namespace Schema
    Partial Class MMCallRecord
        Public Const TblName As String = "MMCallRecord"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMCustomPrompt.vb
Namespace Schema
    Partial Class MMCustomPrompt
        Public Const TblName As String = "MMCustomPrompt"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMDialPatternDeviceAssoc.vb
Namespace Schema
    Partial Class MMDialPatternDeviceAssoc
        Public Const TblName As String = "MMDialPatternDeviceAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMEventLog.vb
Namespace Schema
    Partial Class MMEventLog
        Public Const TblName As String = "MMEventLog"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMSecurityLevel.vb
Namespace Schema
    Partial Class MMSecurityLevel
        Public Const TblName As String = "MMSecurityLevel"
        Private m_DbFields As DBFieldCollection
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

' Schema/PhoneBookSearchFrequentListingTag.vb
Namespace Schema
    Partial Class PhoneBookSearchFrequentListingTag
        Public Const TblName As String = "PhoneBookSearchFrequentListingTag"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobHardwareAssoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobHardwareAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobHardwareAssoc"
    End Class
End Namespace

' Schema/PreventiveMaintenanceJobStandardSetDeviceAssoc.vb
Namespace Schema
    Partial Class PreventiveMaintenanceJobStandardSetDeviceAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobStandardSetDeviceAssoc"
    End Class
End Namespace

' Schema/ReportTemplateBandField.vb
Namespace Schema
    Partial Class ReportTemplateBandField
        Public Const TblName As String = "ReportTemplateBandField"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/Schema.CircuitNameTemplate.vb
Namespace Schema
    Partial Class CircuitNameTemplate
        Public Const TblName As String = "CircuitNameTemplate"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SecurityMonitor.vb
Namespace Schema
    Partial Class SecurityMonitor
        Public Const TblName As String = "SecurityMonitor"
    End Class
End Namespace

' Schema/ServiceManagerCancellation.vb
Namespace Schema
    Partial Class ServiceManagerCancellation
        Public Const TblName As String = "ServiceManagerCancellation"
        Private m_DbFields As DBFieldCollection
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
        Public Const TblName As String = "ServiceManagerRunTime"
        Private m_DbFields As DBFieldCollection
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

' Schema/StandardReportType.vb
Namespace Schema
    Partial Class StandardReportType
        Public Const TblName As String = "StandardReportType"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchHuntGroupMemberBase.vb
Namespace Schema
    Partial Class SwitchHuntGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchIntercomGroupMemberBase.vb
Namespace Schema
    Partial Class SwitchIntercomGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchOfficeHuntGroupMemberBase.vb
Namespace Schema
    Partial Class SwitchOfficeHuntGroupMemberBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchPackageBySoftwareLoad.vb
Namespace Schema
    Partial Class SwitchPackageBySoftwareLoad
        Public Const TblName As String = "SwitchPackageBySoftwareLoad"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchPortCaptureDetail.vb
Namespace Schema
    Partial Class SwitchPortCaptureDetail
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchScriptCode.vb
Namespace Schema
    Partial Class SwitchScriptCode
        Public Const TblName As String = "SwitchScriptCode"
    End Class
End Namespace

' Schema/SwitchScriptParameter.vb
Namespace Schema
    Partial Class SwitchScriptParameter
        Public Const TblName As String = "SwitchScriptParameter"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchScriptParameter.vb
Namespace Schema
    Partial Class SwitchScriptWorkFlowAssociation
        Public Const TblName As String = "SwitchScriptWorkFlowAssociation"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchScriptParameter.vb
Namespace Schema
    Partial Class SwitchScriptWorkFlowAssociationFld
        Public Const TblName As String = "SwitchScriptWorkFlowAssociationFld"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSyncDaily.vb
Namespace Schema
    Partial Class SwitchSyncDaily
        Public Const TblName As String = "SwitchSyncDaily"
    End Class
End Namespace

' Schema/SwitchSyncLogDetails.vb
Namespace Schema
    Partial Class SwitchSyncLogDetails
        Public Const TblName As String = "SwitchSyncLogDetails"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SwitchSyncWeekly.vb
Namespace Schema
    Partial Class SwitchSyncWeekly
        Public Const TblName As String = "SwitchSyncWeekly"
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

' Schema/SystemMetadataLibrary.vb
Namespace Schema
    Partial Class SystemMetadataLibrary
        Public Const TblName As String = "SystemMetadataLibrary"
    End Class
End Namespace

' Schema/SystemSchema_StoredData.ClassicMenusByUser.vb
Namespace Schema
    Partial Class ClassicMenusByUser
        Partial Class ClassicMenus
            Public Const TblName As String = "ClassicMenus"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SystemSchema_StoredData.FavoriteMenusByUser.vb
Namespace Schema
    Partial Class FavoriteMenusByUser
        Partial Class FavoriteMenus
            Public Const TblName As String = "FavoriteMenus"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SystemSchema_StoredData.RecentRecordsByUser.vb
Namespace Schema
    Partial Class RecentRecordsByUser
        Partial Class RecentRecords
            Public Const TblName As String = "RecentRecords"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SystemSchema_StoredData.ShortcutsByUser.vb
Namespace Schema
    Partial Class ShortcutsByUser
        Partial Class Shortcuts
            Public Const TblName As String = "Shortcuts"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/TDMToVoipLookupItems.vb
Namespace Schema
    Partial Class TDMToVoipLookupItems
        Public Const TblName As String = "TDMToVoipLookupItems"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/TDMToVoipLookupMain.vb
Namespace Schema
    Partial Class TDMToVoipLookupMain
        Public Const TblName As String = "TDMToVoipLookupMain"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/TDMToVoipProjectErrors.vb
Namespace Schema
    Partial Class TDMToVoipProjectErrors
        Public Const TblName As String = "TDMToVoipProjectErrors"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/TDMToVoipProjectLogItems.vb
Namespace Schema
    Partial Class TDMToVoipProjectLogItems
        Public Const TblName As String = "TDMToVoipProjectLogItems"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/UM8700MailboxCallProcessor.vb
Namespace Schema
    Partial Class UM8700MailboxCallProcessor
        Public Const TblName As String = "UM8700MailboxCallProcessor"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/UM8700MailboxSubscriber.vb
Namespace Schema
    Partial Class UM8700MailboxDistributionList
        Public Const TblName As String = "UM8700MailboxDistributionList"
    End Class
End Namespace

' Schema/UM8700MailboxSubscriber.vb
Namespace Schema
    Partial Class UM8700MailboxSubscriber
        Public Const TblName As String = "UM8700MailboxSubscriber"
    End Class
End Namespace

' Schema/UM8700PasswordReset.vb
Namespace Schema
    Partial Class UM8700PasswordReset
        Public Const TblName As String = "UM8700PasswordReset"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/UserActivityLogPrimaryRecord.vb
Namespace Schema
    Partial Class UserActivityLogPrimaryRecord
        Public Const TblName As String = "UserActivityLogPrimaryRecord"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/VendorInvoiceExchangeRate.vb
Namespace Schema
    Partial Class VendorInvoiceExchangeRate
        Public Const TblName As String = "VendorInvoiceExchangeRate"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/View.BillingUncertifiedBillsList.vb
Namespace Schema
    Partial Class View
        Partial Class BillingUncertifiedBillsList
            Public Const ViewNameShared As String = "BillingUncertifiedBillsList"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/WorkTicketGroup.vb
Namespace Schema
    Partial Class WorkTicketGroup
        Public Const TblName As String = "WorkTicketGroup"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/WorkTicketGroupAssoc.vb
Namespace Schema
    Partial Class WorkTicketGroupAssoc
        Public Const TblName As String = "WorkTicketGroupAssoc"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

