' Specializes the configured-set device for EWSD switches and hands most switch-specific decisions
' to an EWSDManagement instance that every constructor creates for this set. Column changes,
' number changes, pane field lists, grid captions, saves, deletes and button deletions call the
' manager alongside the base. A digital set keeps a backset as standard button 2 carrying button
' 1's number. ConvertToDigital creates that button while install is suppressed through
' _ignoreBtn2, InternalNumberChanged copies the PrimaryKey number onto the next button, and the
' final install check skips button 2 when it matches button 1. Each number change also fetches the
' number's origin from the server and stores it for the button.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports SchemaView = Unique.CAIRS.Common.Schema.View
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

Public NotInheritable Class ConfiguredSetEWSD
    Inherits ConfiguredSetDevice

    ''' <summary>
    ''' Created in both constructors, so every override that delegates to it can assume it exists.
    ''' </summary>
    Private _ewsdManager As EWSDManagement
    ''' <summary>
    ''' True only while ConvertToDigital is adding button 2. During that time
    ''' InstallNumberInSwitch(2) returns False.
    ''' </summary>
    Private _ignoreBtn2 As Boolean

    ''' <summary>
    ''' The manager sees each column change before the base handler does.
    ''' </summary>
    Protected Overrides Sub DeviceTbl_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        _ewsdManager.HandleDeviceTbl_ColumnChanged(sender, e)
        MyBase.DeviceTbl_ColumnChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The base runs first. Then, for V9100 sets and a digital set's backset (button 2, which ConvertToDigital adds
    ''' with button 1's number), the PrimaryKey button's number is copied to the next button.
    ''' </summary>
    Protected Overrides Sub InternalNumberChanged(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0)
        MyBase.InternalNumberChanged(btnNumber, btnType, btnChannel)
#Region "Handle btn 2/1 logic for backset and set 9100 sets"
        ''''' starting with V9, if Ed_onhook is checked then we need internal number to not change and IntNumber1 should be placed into tln2.
        ''''' the set should have been ended (Int Number 1 changed, so ending is handled in base). Now take the existing internal number and set tn2 to the value
        Dim numberGuid As Guid
        Dim newNum As String = String.Empty

        ' Despite its name, this reads the number of the button that changed (channel 0), not
        ' button 2.
        Dim btn2NumberGuid As Object = GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)

        ' If the number is DBNull, numberGuid is never assigned and newNum stays empty. Both are
        ' still used below.
        If btn2NumberGuid IsNot DBNull.Value Then
            numberGuid = GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)
        End If

        ' Example: with PrimaryKey 1 on a digital set that has button 2, changing button 1 writes
        ' button 1's number GUID into button 2. It then raises a number-changed event for button 2
        ' on channel 0, followed by a button-text event. A digital set without button 2, or any
        ' non-primary button, skips this block.
        If btnNumber = PrimaryKey AndAlso (Me.SetTypeCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.V9100 OrElse (Me.SetTypeCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.Digital AndAlso GetButton(btnNumber + 1, btnType) IsNot Nothing)) Then
            If btn2NumberGuid IsNot DBNull.Value Then
                newNum = GetButtonValueTranslated(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)
            End If

            SetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, numberGuid, btnNumber + 1, btnType, 0)

            RaiseNumberChangedEvent(Me, New NumberChangedEventArgs(newNum, numberGuid, btnNumber + 1, btnType, 0))
            RaiseButtonTextChanged(Me, EventArgs.Empty)
        End If
#End Region
        ' This runs for every button, not only the primary one, and the manager is notified last.
        PopulateButtonNumberOriginType(numberGuid, btnNumber, btnType, btnChannel)
        _ewsdManager.HandleInternalNumberChanged(btnNumber, btnType, btnChannel)
    End Sub

    ''' <summary>
    ''' The same origin value is written to the specialized switch field and to the button's script
    ''' field in SpecializedSwitchFields.
    ''' </summary>
    Private Sub PopulateButtonNumberOriginType(ByVal numberGuid As Guid, ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0)
        ' populate the button number's set type (number plan listing origin) field which is used for cos/cor dropdown list logic in NumberButtonGridDropdownBehavior
        Dim numberSetType As String = GetNumbersSetTypeFromServer(numberGuid)
        SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.ButtonNumberOriginType, numberSetType)
        SetScriptFieldToValue(SpecializedSwitchFieldsSchema.TableName, SpecializedSwitchFieldsSchema.Fn(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.ButtonNumberOriginType), numberSetType, btnNumber, btnType)
    End Sub
    ''' <summary>
    ''' A synchronous lookup through WinController: the GUID goes in under "GUID", and the result is
    ''' read from "Name" and converted to a string.
    ''' </summary>
    Private Function GetNumbersSetTypeFromServer(ByVal numGuid As Guid) As String
        ' gets the NumberPlanListing origin from the database method. Derived from the switchid and whether SetMain.Analog(Digital)DNGuid is the same as the Number
        Dim servModel As New ModelState("SetMain.SELECT.LookupNumberPlanListingOrigin")
        servModel.HashTable("GUID") = numGuid
        WinController.TransferControl(servModel)
        Dim origin As Object = servModel.HashTable("Name")
        Return StringManip.ObjectToString(origin)
    End Function

    Public Overrides ReadOnly Property CanDeleteFkmFeature() As Boolean
        Get
            Return Me._ewsdManager.CanDeleteFkmFeature
        End Get
    End Property
    Protected Overrides ReadOnly Property MustDeleteAppearnces() As Boolean
        Get
            Return _ewsdManager.HandleDeleteAppearancesFirst
        End Get
    End Property
    Public Overrides Function GetNumberButtonPropertiesPaneViewableFields() As System.Collections.Generic.List(Of String)
        Dim flds As List(Of String) = MyBase.GetNumberButtonPropertiesPaneViewableFields
        _ewsdManager.HandleGetNumberButtonPropertiesPaneViewableFields(flds)
        Return flds
    End Function
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As System.Collections.Generic.List(Of String)
        Dim flds As List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields()
        _ewsdManager.HandleGetDevicePropertiesPaneViewableFields(flds)
        Return flds
    End Function

    ''' <summary>
    ''' Example: if button 1 holds number A and button 2 holds B, button 2 is deleted and re-added
    ''' with the device's NumberPlanListingGUID. If button 2 already holds A, it is kept as is.
    ''' </summary>
    Public Overrides Sub ConvertToDigital()
        Dim btn2 As DataRow = GetButton(2, SetTypeButton.ButtonType.Standard)
        If Not btn2 Is Nothing AndAlso GuidHelper.ObjectToGuid(GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, 2, SetTypeButton.ButtonType.Standard)) <> GuidHelper.ObjectToGuid(GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, 1, SetTypeButton.ButtonType.Standard)) Then
            DeleteButton(2, SetTypeButton.ButtonType.Standard, 0)
        End If
        If GetButton(2, SetTypeButton.ButtonType.Standard) Is Nothing Then
            ' add the 2nd button for backset
            _ignoreBtn2 = True
            Dim newBtn2 As DataRow = AddNumberButton(2, SetTypeButton.ButtonType.Standard)
            newBtn2(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.NumberPlanListingGUID)) _
               = DeviceRow(ConfSetDeviceSchema.Fn(SchemaView.ConfiguredSetDevice.Fields.NumberPlanListingGUID))
            _ignoreBtn2 = False
        End If
    End Sub

    Public Sub New(ByVal setGuid As Guid)
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.EWSD, SetManagementDerived.ConfigurationType.ConfiguredSet)
        _ewsdManager = New EWSDManagement(Me)
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
        _ewsdManager = New EWSDManagement(Me)
    End Sub

    ''' <summary>
    ''' Button 2 returns False when its current number equals button 1's, so no delete script is
    ''' loaded for a backset. Otherwise its delete script is loaded and True is returned. Every
    ''' other button returns True.
    ''' </summary>
    Protected Overrides Function LoadInstallScriptsForExistingSetFinalCheck(ByVal btnNumber As Integer) As Boolean
        If btnNumber = 2 Then
            If GuidHelper.ObjectToGuid(GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, 2, SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)) = GuidHelper.ObjectToGuid(GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, 1, SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)) Then Return False
            LoadDeleteButtonScript(2, SetTypeButton.ButtonType.Standard)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Only button 2 can be refused, and only while ConvertToDigital is adding it.
    ''' </summary>
    Public Overrides Function InstallNumberInSwitch(ByVal btnNumber As Integer) As Boolean
        If btnNumber = 2 Then
            Return Not _ignoreBtn2
        Else
            Return True
        End If
    End Function

    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        _ewsdManager.HandleSetSwitchSpecificFieldNames(devicePropsGrid, buttonPropsGrid)
    End Sub

#Region "Overrides from ConfiguredSetDevice"
    ''' <summary>
    ''' The manager's field list is checked first; any field not in it falls back to the base rule.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdateCurrentButtonOnly(ByVal fldName As String) As Boolean
        Get
            If _ewsdManager.CurrentButtonOnlyFields.Contains(fldName) Then
                Return True
            Else
                Return MyBase.UpdateCurrentButtonOnly(fldName)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The manager updates the device model state before the base save. Modified analog appearances
    ''' are cleared only after the base save returns normally.
    ''' </summary>
    Public Overrides Sub Save()
        _ewsdManager.HandleUpdate(Me.DeviceModelState)
        MyBase.Save()
        _ewsdManager.ModifiedAnalogAppearances.Clear()
    End Sub


    ''' <summary>
    ''' When the manager reports the last analog appearance, the delete script is added directly,
    ''' keyed by the device's current GUID and using the delete script table name for both table
    ''' arguments. Otherwise the base builds the delete script.
    ''' </summary>
    Protected Overrides Sub LoadDeleteButtonScript(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType)
        If _ewsdManager.IsLastAnalog Then
            Me.ScriptParameters.AddScriptToCollection(GetInstallDeleteScriptTableName(btnNumber, btnType, True), SwitchScriptTableAssoc.DataRowState.Deleted, GetDeviceValue(Of Guid)(SchemaView.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), 0, btnNumber, btnType, GetInstallDeleteScriptTableName(btnNumber, btnType, True), ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.NumberPlanListingGUID))
        Else
            MyBase.LoadDeleteButtonScript(btnNumber, btnType)
        End If
    End Sub

    ''' <summary>
    ''' The manager updates the model state first. The base always receives True for
    ''' raiseScriptEvent, whatever the caller passed.
    ''' </summary>
    Public Overrides Function Delete(Optional ByVal ignoreScripts As ConfiguredSetDevice.ActionProcessing = ConfiguredSetDevice.ActionProcessing.All, Optional ByVal raiseScriptEvent As Boolean = True) As Boolean
        _ewsdManager.HandleUpdate(Me.DeviceModelState)
        Return MyBase.Delete(ignoreScripts, True)
    End Function

    ''' <summary>
    ''' The manager always receives False for the entire-set flag, while the base receives the
    ''' caller's value.
    ''' </summary>
    Protected Overrides Function DeleteNumberButton(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal btnChannel As Integer, Optional ByVal deletingEntireSet As Boolean = False) As Boolean
        _ewsdManager.HandleDeleteNumberButton(btnNumber, btnType, btnChannel, False)
        Return MyBase.DeleteNumberButton(btnNumber, btnType, btnChannel, deletingEntireSet)
    End Function
    Protected Overrides Sub GetNumberPlanDetailsCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        MyBase.GetNumberPlanDetailsCompleted(s, e)
    End Sub
#End Region

End Class
