' Members that schema classes of this folder use and that none of their other parts declares:
' the field collection their GetFields fills, and the table or view name that Unique.DTO gives
' for the class (Unique.DTO.Table.<Class> / Unique.DTO.View.<Class>). One block per source file.

' Schema/AccountStatusChangeType.vb
Namespace Schema
    Partial Class AccountStatusChangeType
        ''' <summary>
        ''' The field starts as Nothing. Other parts of AccountStatusChangeType read and assign this
        ''' one, because a field may be declared in only one part of a partial class and a second
        ''' declaration would not compile.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' A Const is implicitly Shared, so callers read AccountStatusChangeType.TblName without an
        ''' instance, the way the station template's GetMetaProperties reads
        ''' StandardSetTemplate.TblName.
        ''' </summary>
        Public Const TblName As String = "AccountStatusChangeType"
    End Class
End Namespace

' Schema/AddressType.vb
Namespace Schema
    Partial Class AddressType
        ''' <summary>
        ''' Private still reaches every part of AddressType, since all parts of a partial class
        ''' compile into a single type.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Constants are copied into the code that reads them when that code is compiled. After
        ''' this string changes, any separately built assembly that uses it keeps the old name until
        ''' it is rebuilt.
        ''' </summary>
        Public Const TblName As String = "AddressType"
    End Class
End Namespace

' Schema/ApplicationAccessAttemptLog.vb
Namespace Schema
    Partial Class ApplicationAccessAttemptLog
        ''' <summary>
        ''' This is an instance field, so each ApplicationAccessAttemptLog object has its own slot.
        ''' Filling it on one instance leaves other instances at Nothing.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Because the name is a constant and not a property, it can also appear in attribute
        ''' arguments and Select Case labels.
        ''' </summary>
        Public Const TblName As String = "ApplicationAccessAttemptLog"
    End Class
End Namespace

' Schema/ArchiveHistory.vb
Namespace Schema
    Partial Class ArchiveHistory
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Renaming the ArchiveHistory class leaves this literal as it is, so the class name and
        ''' the table name can drift apart unless both are changed together.
        ''' </summary>
        Public Const TblName As String = "ArchiveHistory"
    End Class
End Namespace

' Schema/AuthorizedApp.vb
Namespace Schema
    Partial Class AuthorizedApp
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' In the mailbox class above, TableName returns TblName and Fn joins it to a field with a
        ''' dot. A class that does the same here would produce qualified names beginning
        ''' "AuthorizedApp.".
        ''' </summary>
        Public Const TblName As String = "AuthorizedApp"
    End Class
End Namespace

' Schema/AutoNumberPeerAssociation.vb
Namespace Schema
    Partial Class AutoNumberPeerAssociation
        ''' <summary>
        ''' AutoNumberPeerAssociation declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "AutoNumberPeerAssociation"
    End Class
End Namespace

' Schema/BillingFundedProgramPartialTransferResolutionMain.vb
Namespace Schema
    Partial Class BillingFundedProgramPartialTransferResolutionMain
        ''' <summary>
        ''' Holds Nothing until something assigns it. Code in other parts that reads it before then
        ''' sees no collection.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The value is the class name verbatim, Main suffix included.
        ''' </summary>
        Public Const TblName As String = "BillingFundedProgramPartialTransferResolutionMain"
    End Class
End Namespace

' Schema/BulkChangeProject.vb
Namespace Schema
    Partial Class BulkChangeProject
        ''' <summary>
        ''' DataSet.Tables looks tables up by name without regard to case unless two tables differ
        ''' only by case, so lookups with this string match "bulkchangeproject" as well.
        ''' </summary>
        Public Const TblName As String = "BulkChangeProject"
    End Class
End Namespace

' Schema/CallUpdateLog.vb
Namespace Schema
    Partial Class CallUpdateLog
        ''' <summary>
        ''' This field shares CallUpdateLog's one private namespace of members with every other part
        ''' of the class.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Any code that compares this name to a table name with an ordinal string comparison needs
        ''' the exact casing used here.
        ''' </summary>
        Public Const TblName As String = "CallUpdateLog"
    End Class
End Namespace

' Schema/ClassOfServiceName.vb
Namespace Schema
    Partial Class ClassOfServiceName
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The string holds no schema or owner prefix, so it names the table alone.
        ''' </summary>
        Public Const TblName As String = "ClassOfServiceName"
    End Class
End Namespace

' Schema/ConferenceParticipantMaster.vb
Namespace Schema
    Partial Class ConferenceParticipantMaster
        ''' <summary>
        ''' As with every block in this file, this is a partial declaration that adds to
        ''' ConferenceParticipantMaster and does not define a separate class.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ConferenceParticipantMaster"
    End Class
End Namespace

' Schema/CurrencyExchangeRateDetail.vb
Namespace Schema
    Partial Class CurrencyExchangeRateDetail
        ''' <summary>
        ''' Detail and Main below each have their own m_DbFields, because each is a different type.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' This table name differs from CurrencyExchangeRateMain's only in its suffix.
        ''' </summary>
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
        ''' <summary>
        ''' Private, so code outside CustomDropdownMain can reach the collection only through
        ''' members its other parts declare.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "CustomDropdownMain"
    End Class
End Namespace

' Schema/CustomDropdownValues.vb
Namespace Schema
    Partial Class CustomDropdownValues
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The plural "Values" is part of the name and must be kept exactly as written.
        ''' </summary>
        Public Const TblName As String = "CustomDropdownValues"
    End Class
End Namespace

' Schema/CustomerCodeNoticeBody.vb
Namespace Schema
    Partial Class CustomerCodeNoticeBody
        ''' <summary>
        ''' CustomerCodeNoticeBody declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "CustomerCodeNoticeBody"
    End Class
End Namespace

' Schema/CustomerCodeNoticeMain.vb
Namespace Schema
    Partial Class CustomerCodeNoticeMain
        ''' <summary>
        ''' A separate constant from CustomerCodeNoticeBody.TblName, even though both names share
        ''' the CustomerCodeNotice prefix.
        ''' </summary>
        Public Const TblName As String = "CustomerCodeNoticeMain"
    End Class
End Namespace

' Schema/DisplaySystemReportField.vb
Namespace Schema
    Partial Class DisplaySystemReportField
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' As a Public Const, this name can be read from any assembly that references this one.
        ''' </summary>
        Public Const TblName As String = "DisplaySystemReportField"
    End Class
End Namespace

' Schema/DisplaySystemReportGroup.vb
Namespace Schema
    Partial Class DisplaySystemReportGroup
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Field and Group each carry their own constant, so the two names can be changed
        ''' independently.
        ''' </summary>
        Public Const TblName As String = "DisplaySystemReportGroup"
    End Class
End Namespace

' Schema/DuplicateCall.vb
Namespace Schema
    Partial Class DuplicateCall
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' DuplicateCall and DuplicateCallProject are separate types, so their constants do not
        ''' clash.
        ''' </summary>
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
        ''' <summary>
        ''' The value contains no spaces or dots. A dot would break the "table.field" form that Fn
        ''' builds in the mailbox class above.
        ''' </summary>
        Public Const TblName As String = "EmailTemplate"
    End Class
End Namespace

' Schema/EquipmentReportCategory.vb
Namespace Schema
    Partial Class EquipmentReportCategory
        ''' <summary>
        ''' EquipmentReportCategory declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "EquipmentReportCategory"
    End Class
End Namespace

' Schema/ImportDependencyAssoc.vb
Namespace Schema
    Partial Class ImportDependencyAssoc
        ''' <summary>
        ''' ImportDependencyAssoc declares only the collection field in this block.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/ImportFieldAssoc.vb
Namespace Schema
    Partial Class ImportFieldAssoc
        ''' <summary>
        ''' The type name DBFieldCollection is resolved without an Imports line in this file, so it
        ''' has to come from project-wide imports or an enclosing namespace.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/ImportProject.vb
Namespace Schema
    Partial Class ImportProject
        ''' <summary>
        ''' Like the two Import blocks above, this block gives ImportProject only the collection
        ''' field.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/Last911Directory.vb
Namespace Schema
    Partial Class Last911Directory
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The digits in "Last911Directory" are part of the name as written.
        ''' </summary>
        Public Const TblName As String = "Last911Directory"
    End Class
End Namespace

' Schema/Manufacturer.vb
Namespace Schema
    Partial Class Manufacturer
        ''' <summary>
        ''' Manufacturer declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "Manufacturer"
    End Class
End Namespace

' Schema/ObjectStorage.vb
Namespace Schema
    Partial Class ObjectStorage
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The constant, unlike the field above it, belongs to the type and not to any one
        ''' ObjectStorage instance.
        ''' </summary>
        Public Const TblName As String = "ObjectStorage"
    End Class
End Namespace

' Schema/OperatorCountry.vb
Namespace Schema
    Partial Class OperatorCountry
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' OperatorCountry, OperatorRegion and OperatorState each get their own field and constant,
        ''' because they are distinct types.
        ''' </summary>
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
        ''' <summary>
        ''' The name is the class name with no plural or suffix.
        ''' </summary>
        Public Const TblName As String = "OperatorState"
    End Class
End Namespace

' Schema/OrgLevel.vb
Namespace Schema
    Partial Class OrgLevel
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' This field starts as Nothing, so a null check on it tells whether the collection has
        ''' been assigned yet.
        ''' </summary>
        Public Const TblName As String = "OrgLevel"
    End Class
End Namespace

' Schema/PasswordDictionary.vb
Namespace Schema
    Partial Class PasswordDictionary
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' PasswordDictionary's table name is a plain literal and is not built from any other
        ''' value.
        ''' </summary>
        Public Const TblName As String = "PasswordDictionary"
    End Class
End Namespace

' Schema/PublicOrganization.vb
Namespace Schema
    Partial Class PublicOrganization
        ''' <summary>
        ''' PublicOrganization declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "PublicOrganization"
    End Class
End Namespace

' Schema/QTelCallDataRateMapping.vb
Namespace Schema
    Partial Class QTelCallDataRateMapping
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' A constant expression, so it can be concatenated with other constants to make further
        ''' constants at compile time.
        ''' </summary>
        Public Const TblName As String = "QTelCallDataRateMapping"
    End Class
End Namespace

' Schema/Schema.SettingsAndAutoNumber.vb
Namespace Schema
    Partial Class AutoNumberSchema
        ''' <summary>
        ''' The four blocks from here to UserSettingsFavoritesItem reopen Namespace Schema each
        ''' time. Reopening a namespace is allowed and places every class in the same Schema
        ''' namespace.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "AutoNumberSchema"
    End Class
End Namespace
Namespace Schema
    Partial Class SystemGUIDSetting
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' SystemGUIDSetting's name is independent of AutoNumberSchema's, even though both blocks
        ''' come from one source file.
        ''' </summary>
        Public Const TblName As String = "SystemGUIDSetting"
    End Class
End Namespace
Namespace Schema
    Partial Class UserSettings
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' UserSettings, UserSettingsFavoritesItem and UserSettingsFavorites below are three types,
        ''' each with its own field and constant.
        ''' </summary>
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
            ''' <summary>
            ''' Nested inside SchemaStoredData, so code outside reaches this class as
            ''' SchemaStoredData.LastReportByUser.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Read as SchemaStoredData.LastReportByUser.TblName. Its value equals the nested
            ''' class's own name.
            ''' </summary>
            Public Const TblName As String = "LastReportByUser"
        End Class
    End Class
End Namespace

' Schema/ServiceExceptionLog.vb
Namespace Schema
    Partial Class ServiceExceptionLog
        ''' <summary>
        ''' ServiceExceptionLog declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "ServiceExceptionLog"
    End Class
End Namespace

' Schema/SessionStorage.vb
Namespace Schema
    Partial Class SessionStorage
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' SessionStorage's constant sits beside its field, and the order inside a class has no
        ''' effect.
        ''' </summary>
        Public Const TblName As String = "SessionStorage"
    End Class
End Namespace

' Schema/SetMainScriptHistoryAssoc.vb
Namespace Schema
    Partial Class SetMainScriptHistoryAssoc
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' "Assoc" is part of the name exactly as written.
        ''' </summary>
        Public Const TblName As String = "SetMainScriptHistoryAssoc"
    End Class
End Namespace

' Schema/SwitchFeature.vb
Namespace Schema
    Partial Class SwitchFeature
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' A Switch class is used by the mailbox schema above, and SwitchFeature is a different
        ''' type with its own constant.
        ''' </summary>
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
        ''' <summary>
        ''' SystemDeletedRecordChange and SystemDeletedRecordReference below are separate types with
        ''' separate names.
        ''' </summary>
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
        ''' <summary>
        ''' SystemMetadataHistory declares only its table name in this block.
        ''' </summary>
        Public Const TblName As String = "SystemMetadataHistory"
    End Class
End Namespace

' Schema/SystemSchema_StoredData.AppearanceByUser.vb
Namespace Schema
    Partial Class AppearanceByUser
        Partial Class LastReportByUser
            ''' <summary>
            ''' This LastReportByUser is nested in AppearanceByUser and is a different type from
            ''' SchemaStoredData.LastReportByUser, so their fields and constants do not clash.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Here the value is "AppearanceByUser", the outer class's name and not the nested
            ''' class's, reached as AppearanceByUser.LastReportByUser.TblName.
            ''' </summary>
            Public Const TblName As String = "AppearanceByUser"
        End Class
    End Class
End Namespace

' Schema/TDMToVoipTranslationItems.vb
Namespace Schema
    Partial Class TDMToVoipTranslationItems
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' TDMToVoipTranslationItems and TDMToVoipTranslationMain differ only in their final word,
        ''' so a mistyped suffix would point at the other table.
        ''' </summary>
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
        ''' <summary>
        ''' The casing "UFSummaryProject" must match wherever this name is compared with ordinal
        ''' comparison.
        ''' </summary>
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
        ''' <summary>
        ''' This table name has no "Item" suffix, which sets it apart from
        ''' UserSettingsFavoritesItem.TblName above.
        ''' </summary>
        Public Const TblName As String = "UserSettingsFavorites"
    End Class
End Namespace

' Schema/VendorInvoiceStatus.vb
Namespace Schema
    Partial Class VendorInvoiceStatus
        ''' <summary>
        ''' VendorInvoiceStatus declares only its table name in this block.
        ''' </summary>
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
        ''' <summary>
        ''' WorkFlowMain, WorkFlowTimeFrameAssoc and WorkFlows each have their own constant and
        ''' cannot share one.
        ''' </summary>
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

' Schema/ControlNumberAutomaticCreationLog.vb
Namespace Schema
    Partial Class ControlNumberAutomaticCreationLog
        ''' <summary>
        ''' The order of members is reversed from the blocks above, which changes nothing, because
        ''' Const and field declarations do not depend on order.
        ''' </summary>
        Public Const TblName As String = "ControlNumberAutomaticCreationLog"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/MMAllowedDialPattern.vb
Namespace Schema
    Partial Class MMAllowedDialPattern
        Public Const TblName As String = "MMAllowedDialPattern"
        ''' <summary>
        ''' The "MM" blocks from here on follow the same constant-then-field layout.
        ''' </summary>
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

' Schema/MMSecurityLevel.vb
Namespace Schema
    Partial Class MMSecurityLevel
        Public Const TblName As String = "MMSecurityLevel"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/StandardReportType.vb
Namespace Schema
    Partial Class StandardReportType
        Public Const TblName As String = "StandardReportType"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

' Schema/SystemSchema_StoredData.ClassicMenusByUser.vb
Namespace Schema
    Partial Class ClassicMenusByUser
        Partial Class ClassicMenus
            ''' <summary>
            ''' As in the three blocks below, the nested class's TblName is the outer class's name,
            ''' "ClassicMenusByUser", and is read as ClassicMenusByUser.ClassicMenus.TblName.
            ''' </summary>
            Public Const TblName As String = "ClassicMenusByUser"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SystemSchema_StoredData.FavoriteMenusByUser.vb
Namespace Schema
    Partial Class FavoriteMenusByUser
        Partial Class FavoriteMenus
            ''' <summary>
            ''' Read as FavoriteMenusByUser.FavoriteMenus.TblName.
            ''' </summary>
            Public Const TblName As String = "FavoriteMenusByUser"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SystemSchema_StoredData.RecentRecordsByUser.vb
Namespace Schema
    Partial Class RecentRecordsByUser
        Partial Class RecentRecords
            ''' <summary>
            ''' Read as RecentRecordsByUser.RecentRecords.TblName.
            ''' </summary>
            Public Const TblName As String = "RecentRecordsByUser"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/SystemSchema_StoredData.ShortcutsByUser.vb
Namespace Schema
    Partial Class ShortcutsByUser
        Partial Class Shortcuts
            ''' <summary>
            ''' Read as ShortcutsByUser.Shortcuts.TblName.
            ''' </summary>
            Public Const TblName As String = "ShortcutsByUser"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

' Schema/TDMToVoipLookupItems.vb
Namespace Schema
    Partial Class TDMToVoipLookupItems
        ''' <summary>
        ''' TDMToVoipLookupItems is a separate type from the TDMToVoipTranslation classes above,
        ''' even though the names are close.
        ''' </summary>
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

' Schema/WorkTicketGroup.vb
Namespace Schema
    Partial Class WorkTicketGroup
        ''' <summary>
        ''' WorkTicketGroup's name, like the others, is a constant that is inlined wherever it is
        ''' used.
        ''' </summary>
        Public Const TblName As String = "WorkTicketGroup"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
