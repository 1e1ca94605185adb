Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Messages

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CAIRS.Messages", GetType(Messages).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property ActivityLogging_FileExportedHeader() As String
            Get
                Return ResourceManager.GetString("ActivityLogging_FileExportedHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ActovityLogging_FileExportedMessage() As String
            Get
                Return ResourceManager.GetString("ActovityLogging_FileExportedMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AddressNotDeleted() As String
            Get
                Return ResourceManager.GetString("AddressNotDeleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BlankDomainName() As String
            Get
                Return ResourceManager.GetString("BlankDomainName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConfirmExit() As String
            Get
                Return ResourceManager.GetString("ConfirmExit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectionError() As String
            Get
                Return ResourceManager.GetString("ConnectionError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectionNotSuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionNotSuccessful", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectionSuccessful() As String
            Get
                Return ResourceManager.GetString("ConnectionSuccessful", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property currentVersion() As String
            Get
                Return ResourceManager.GetString("currentVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatabaseVersionRequired() As String
            Get
                Return ResourceManager.GetString("DatabaseVersionRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DataSetRequiredForThisAction() As String
            Get
                Return ResourceManager.GetString("DataSetRequiredForThisAction", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property dbVersion() As String
            Get
                Return ResourceManager.GetString("dbVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLAll() As String
            Get
                Return ResourceManager.GetString("DLAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLAssigned() As String
            Get
                Return ResourceManager.GetString("DLAssigned", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLNone() As String
            Get
                Return ResourceManager.GetString("DLNone", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLNoNumberRangeForDialPlan() As String
            Get
                Return ResourceManager.GetString("DLNoNumberRangeForDialPlan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLNoSelectedDataAvailable() As String
            Get
                Return ResourceManager.GetString("DLNoSelectedDataAvailable", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DLUnassigned() As String
            Get
                Return ResourceManager.GetString("DLUnassigned", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPDActionKeyError() As String
            Get
                Return ResourceManager.GetString("DPDActionKeyError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPDeleteConfirm() As String
            Get
                Return ResourceManager.GetString("DPDeleteConfirm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPIllegalMask() As String
            Get
                Return ResourceManager.GetString("DPIllegalMask", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPMaskValidationError() As String
            Get
                Return ResourceManager.GetString("DPMaskValidationError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRButtonCaptionAddNewRange() As String
            Get
                Return ResourceManager.GetString("DPNRButtonCaptionAddNewRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRButtonCaptionShowDetails() As String
            Get
                Return ResourceManager.GetString("DPNRButtonCaptionShowDetails", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRButtonToolTipAddNewRange() As String
            Get
                Return ResourceManager.GetString("DPNRButtonToolTipAddNewRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRColumnCaptionDirectoryEndNo() As String
            Get
                Return ResourceManager.GetString("DPNRColumnCaptionDirectoryEndNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRColumnCaptionDirectoryNumberType() As String
            Get
                Return ResourceManager.GetString("DPNRColumnCaptionDirectoryNumberType", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRColumnCaptionDirectoryStartNo() As String
            Get
                Return ResourceManager.GetString("DPNRColumnCaptionDirectoryStartNo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRColumnCaptionShowDetails() As String
            Get
                Return ResourceManager.GetString("DPNRColumnCaptionShowDetails", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRInputErrorInvalidData() As String
            Get
                Return ResourceManager.GetString("DPNRInputErrorInvalidData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRInputErrorInvalidRange() As String
            Get
                Return ResourceManager.GetString("DPNRInputErrorInvalidRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRInputErrorRangeExceededLimit() As String
            Get
                Return ResourceManager.GetString("DPNRInputErrorRangeExceededLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRInputErrorRangeOverlap() As String
            Get
                Return ResourceManager.GetString("DPNRInputErrorRangeOverlap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRInputErrorValueEmpty() As String
            Get
                Return ResourceManager.GetString("DPNRInputErrorValueEmpty", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRMessageDeleteFail() As String
            Get
                Return ResourceManager.GetString("DPNRMessageDeleteFail", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPNRRegionCaptionAddNewBox() As String
            Get
                Return ResourceManager.GetString("DPNRRegionCaptionAddNewBox", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DPUnassignedNoDelete() As String
            Get
                Return ResourceManager.GetString("DPUnassignedNoDelete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMessageTitle() As String
            Get
                Return ResourceManager.GetString("ErrorMessageTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorRetrievingRecords() As String
            Get
                Return ResourceManager.GetString("ErrorRetrievingRecords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldCustomization_UnsavedChangedHeader() As String
            Get
                Return ResourceManager.GetString("FieldCustomization_UnsavedChangedHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldCustomization_UnsavedChangedMessage() As String
            Get
                Return ResourceManager.GetString("FieldCustomization_UnsavedChangedMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FillInStreetField() As String
            Get
                Return ResourceManager.GetString("FillInStreetField", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportCoreDataActionKey() As String
            Get
                Return ResourceManager.GetString("ImportCoreDataActionKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoStyleLibrariesFound() As String
            Get
                Return ResourceManager.GetString("NoStyleLibrariesFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PortGroupName() As String
            Get
                Return ResourceManager.GetString("PortGroupName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResourceFileNotFound() As String
            Get
                Return ResourceManager.GetString("ResourceFileNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RestartNecessary() As String
            Get
                Return ResourceManager.GetString("RestartNecessary", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveNotAllowedWithoutCorrectingErrors() As String
            Get
                Return ResourceManager.GetString("SaveNotAllowedWithoutCorrectingErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SearchFailed() As String
            Get
                Return ResourceManager.GetString("SearchFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SearchTextDefault() As String
            Get
                Return ResourceManager.GetString("SearchTextDefault", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SMAConnectionFailure() As String
            Get
                Return ResourceManager.GetString("SMAConnectionFailure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StreetFieldRequired() As String
            Get
                Return ResourceManager.GetString("StreetFieldRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwicthWithoutConnection() As String
            Get
                Return ResourceManager.GetString("SwicthWithoutConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchCardName() As String
            Get
                Return ResourceManager.GetString("SwitchCardName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfRestrictionGUID_CS1000() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfRestrictionGUID_CS1000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfRestrictionName() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfRestrictionName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfRestrictionName_Avaya() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfRestrictionName_Avaya", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfRestrictionName_EWSD() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfRestrictionName_EWSD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfServiceName() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfServiceName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfServiceName_Avaya() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfServiceName_Avaya", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchClassOfServiceName_EWSD() As String
            Get
                Return ResourceManager.GetString("SwitchClassOfServiceName_EWSD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchConnectionDeleteConfirmation() As String
            Get
                Return ResourceManager.GetString("SwitchConnectionDeleteConfirmation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchDeleteConfirmation() As String
            Get
                Return ResourceManager.GetString("SwitchDeleteConfirmation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchGroupFormDescription() As String
            Get
                Return ResourceManager.GetString("SwitchGroupFormDescription", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchIntercomGroupName() As String
            Get
                Return ResourceManager.GetString("SwitchIntercomGroupName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchIntercomGroupName_EWSD() As String
            Get
                Return ResourceManager.GetString("SwitchIntercomGroupName_EWSD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchName() As String
            Get
                Return ResourceManager.GetString("SwitchName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchNoConnectionKeyDefinitions() As String
            Get
                Return ResourceManager.GetString("SwitchNoConnectionKeyDefinitions", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchPortName() As String
            Get
                Return ResourceManager.GetString("SwitchPortName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchPortName_CS1000() As String
            Get
                Return ResourceManager.GetString("SwitchPortName_CS1000", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchPortName_CS2100() As String
            Get
                Return ResourceManager.GetString("SwitchPortName_CS2100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SwitchPortName_EWSD() As String
            Get
                Return ResourceManager.GetString("SwitchPortName_EWSD", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SystemSetting_DeleteMessage() As String
            Get
                Return ResourceManager.GetString("SystemSetting_DeleteMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SystemSetting_RowSelectionHeader() As String
            Get
                Return ResourceManager.GetString("SystemSetting_RowSelectionHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SystemSetting_RowSelectionMessage() As String
            Get
                Return ResourceManager.GetString("SystemSetting_RowSelectionMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SystemSettings_DeleteHeader() As String
            Get
                Return ResourceManager.GetString("SystemSettings_DeleteHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UserActionError() As String
            Get
                Return ResourceManager.GetString("UserActionError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WebServiceTest_CertRequired() As String
            Get
                Return ResourceManager.GetString("WebServiceTest_CertRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WebServiceTest_SSLRequired() As String
            Get
                Return ResourceManager.GetString("WebServiceTest_SSLRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_CancelAction() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_CancelAction", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetUp_CancelWFSetup() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetUp_CancelWFSetup", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_CannotDeleteWorkCenter() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_CannotDeleteWorkCenter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_DeleteEmptyTimeFrame() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_DeleteEmptyTimeFrame", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_EmptyTimeFrame() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_EmptyTimeFrame", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_FieldAlreadyExisitInTimeFrameHeader() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_FieldAlreadyExisitInTimeFrameHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_FieldAlreadyExisitInTimeFrameMsg() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_FieldAlreadyExisitInTimeFrameMsg", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetUp_FieldsExist() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetUp_FieldsExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_RequiredFieldCheck() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_RequiredFieldCheck", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_RequiredFieldCheckHeader() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_RequiredFieldCheckHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectABothTFandWC() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectABothTFandWC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectABothTFWC() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectABothTFWC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFLowSetup_SelectAField() As String
            Get
                Return ResourceManager.GetString("WorkFLowSetup_SelectAField", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectAWorkCenter() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectAWorkCenter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectAWorkCenterToRemove() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectAWorkCenterToRemove", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectEmptyTimeFrame() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectEmptyTimeFrame", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectField() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectField", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectOneTF() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectOneTF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectOneWC() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectOneWC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectTF() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectTF", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectTimeFrame() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectTimeFrame", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_SelectWC() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_SelectWC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_WorkFlowNameHeader() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_WorkFlowNameHeader", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WorkFlowSetup_WorkFlowNameMsg() As String
            Get
                Return ResourceManager.GetString("WorkFlowSetup_WorkFlowNameMsg", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
