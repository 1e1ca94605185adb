' Specializes a configured set device for the SL100 switch type. It decides which fields the
' device and button property panes show and renames a few grid column headers. When a
' primary-appearance button gets a new number listing, it copies that listing to every button
' whose PrimaryButtonGuid points at it. It also records the primary button and its new number in
' ChangedNumbers. On Save that dictionary is placed in the model state before the base save runs,
' and it is cleared afterwards.
Imports Unique.DTO.Table
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

Public Class ConfiguredSetSL100
    Inherits ConfiguredSetDevice

    ''' <summary>
    ''' Set while InternalNumberChanged writes to dependent button rows, so that any re-entry caused
    ''' by those writes returns at once instead of recursing.
    ''' </summary>
    Private _changingDependentNumbers As Boolean

    ''' <summary>
    ''' Extends the base list rather than replacing it; List.Add does not check for duplicates, so a
    ''' field the base already returns would appear twice.
    ''' </summary>
    Public Overrides Function GetNumberButtonPropertiesPaneViewableFields() As List(Of String)
        Dim fields As List(Of String) = MyBase.GetNumberButtonPropertiesPaneViewableFields()
        fields.Add(DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString())
        fields.Add(DirectoryLineProperties.Fields.Customer_Group.ToString())
        fields.Add(DirectoryLineProperties.Fields.Customer_SubGroup.ToString())
        fields.Add(DirectoryLine.Fields.CallForwardAllNumber.ToString())
        fields.Add(DirectoryLine.Fields.CallForwardBusyNumber.ToString())
        fields.Add(DirectoryLine.Fields.CallForwardNoAnswerNumber.ToString())
        fields.Add(FEATURES)
        fields.Add(DirectoryLineProperties.Fields.COSNameGUID.ToString())
        fields.Add(DirectoryLine.Fields.VoiceMailNumber.ToString())
        fields.Add(AutomaticCallDistributionMember.Fields.AutomaticCallDistributionGuid.ToString())
        fields.Add(CallPickUpGroupMember.Fields.CallPickUpGroupGuid.ToString())
        fields.Add(IntercomGroupMember.Fields.IntercomGroupGuid.ToString())
        Return fields
    End Function

    Public Overrides Function GetIntercomButtonPropertiesPaneViewableFields() As List(Of String)
        Dim fields As List(Of String) = MyBase.GetIntercomButtonPropertiesPaneViewableFields()
        fields.Add(FEATURES)
        Return fields
    End Function

    ''' <summary>
    ''' List.Remove drops only the first match and does nothing when the field is absent.
    ''' LineEquipmentNumber is offered only when the set has a category other than None.
    ''' </summary>
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As List(Of String)
        Dim fields As List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields()
        fields.Remove(DirectoryLineProperties.Fields.COSNameGUID.ToString())
        fields.Remove(DirectoryLineProperties.Fields.Coverage_Path_1.ToString())
        fields.Remove(DirectoryLineProperties.Fields.ClassOfServiceDescription.ToString())
        fields.Remove(DirectoryLine.Fields.VoiceMailNumber.ToString())
        If SetTypeCategory <> Unique.CAIRS.Common.Schema.SetType.CategoryType.None Then fields.Add(Unique.CAIRS.Common.Schema.SetMain.Fields.LineEquipmentNumber.ToString())
        Return fields
    End Function

    ''' <summary>
    ''' The switch type is always SL100 here; only the configuration type varies, and it defaults to
    ''' ConfiguredSet.
    ''' </summary>
    Public Sub New(ByVal setGuid As Guid, Optional ByVal confType As SetManagementDerived.ConfigurationType = SetManagementDerived.ConfigurationType.ConfiguredSet)
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.SL100, confType)
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Either grid may be Nothing and is then skipped. The port header uses the CS2100 port
    ''' caption, and the COS name header is the class-of-service caption with " Name" appended.
    ''' </summary>
    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As UltraGrid, ByVal buttonPropsGrid As UltraGrid)
        If devicePropsGrid IsNot Nothing Then
            Dim portColumn As UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Unique.CAIRS.Common.Schema.SetMain.Fields.SwitchPortName.ToString())
            portColumn.Header.Caption = My.Resources.Messages.SwitchPortName_CS2100
        End If
        If buttonPropsGrid IsNot Nothing Then
            Dim cosColumn As UltraGridColumn = buttonPropsGrid.Rows.Band.Columns(DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString())
            cosColumn.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName
            Dim cosNameColumn As UltraGridColumn = buttonPropsGrid.Rows.Band.Columns(DirectoryLineProperties.Fields.COSNameGUID.ToString())
            cosNameColumn.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName & " Name"
        End If
    End Sub

#Region "Multiline Hunt Group Methods"
    ''' <summary>
    ''' Features are keyed by the button's DirectoryLineGUID, read from the current row version at
    ''' the given number, type and channel.
    ''' </summary>
    Public Overrides Function GetButtonGuidForFeatures(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As Guid
        Return GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.DirectoryLineGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)
    End Function

#End Region

#Region "Numbers"

    ''' <summary>
    ''' Maps a primary button GUID to the NumberPlanListing GUID it was last given; a later change
    ''' to the same button overwrites the earlier entry.
    ''' </summary>
    Private _changedNumbers As New Dictionary(Of Guid, Guid)
    Public ReadOnly Property ChangedNumbers() As Dictionary(Of Guid, Guid)
        Get
            Return _changedNumbers
        End Get
    End Property
    ''' <summary>
    ''' Runs the base handling first. Then, only for a primary-appearance button with a non-empty
    ''' number listing, it records the change and pushes the listing to its dependent buttons. Every
    ''' read uses channel 0 and the current row version.
    ''' </summary>
    Protected Overrides Sub InternalNumberChanged(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0)
        If _changingDependentNumbers Then Return
        MyBase.InternalNumberChanged(btnNumber, btnType, btnChannel)
        _changingDependentNumbers = True
        Try
            If Not GuidHelper.IsGuidValueEmpty(GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)) Then
                Dim newNumberGuid As Guid = GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)
                ' WOPR use is switched off while dependent rows are written. The inner Finally
                ' restores the saved value even if a write throws.
                Dim savedUseWopr As Boolean = UseWopr
                UseWopr = False
                Try
                    If GetButtonValue(Of String)(ConfiguredSetButton.Fields.Appearance, btnNumber, btnType, 0, DataRowVersion.Current) = NumberAppearanceManager.PrimaryAppearance Then
                        Dim primaryButtonGuid As Guid = GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.GUID, btnNumber, btnType, 0, DataRowVersion.Current)
                        ' Adds the entry or overwrites it, so each primary button has exactly one
                        ' entry.
                        If Not ChangedNumbers.ContainsKey(primaryButtonGuid) Then
                            ChangedNumbers.Add(primaryButtonGuid, newNumberGuid)
                        Else
                            ChangedNumbers(primaryButtonGuid) = newNumberGuid
                        End If
                        ' Deleted and detached rows are excluded because reading their values
                        ' throws. Rows with an empty PrimaryButtonGuid are excluded before the
                        ' CType to Guid is attempted.
                        Dim dependentButtons As IEnumerable(Of DataRow) = From btn In Buttons.Select()
                                                                          Where btn.RowState <> DataRowState.Deleted AndAlso btn.RowState <> DataRowState.Detached AndAlso Not GuidHelper.IsGuidValueEmpty(btn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryButtonGuid, False))) AndAlso CType(btn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryButtonGuid, False)), Guid) = primaryButtonGuid
                                                                          Select btn
                        For Each dependentButton As DataRow In dependentButtons
                            ' Writes the column directly on the DataRow; the guard flag is still
                            ' set at this point.
                            dependentButton(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.NumberPlanListingGUID, False)) = newNumberGuid
                        Next
                    End If
                Finally
                    UseWopr = savedUseWopr
                End Try
            End If
        Finally
            ' Cleared in Finally so that a failed propagation does not leave later number changes
            ' permanently ignored.
            _changingDependentNumbers = False
        End Try
        ' Raised after every non-re-entrant call, even when nothing was propagated.
        RaiseButtonTextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' On this switch the feature's button number is the button number itself; type and channel are
    ''' ignored.
    ''' </summary>
    Public Overrides Function GetButtonNumberForFeature(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal btnChannel As Integer) As Integer
        Return btnNumber
    End Function

#End Region

    ''' <summary>
    ''' Label, public display name and features changes always apply to the current button only; any
    ''' other field defers to the base rule.
    ''' </summary>
    Default Protected Overrides ReadOnly Property UpdateCurrentButtonOnly(ByVal fldName As String) As Boolean
        Get
            Dim fields As String() = New String() {ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.ButtonLabel, False), ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Public_Display_Name, False), FEATURES}
            If Not fields.Contains(fldName) Then
                Return MyBase.UpdateCurrentButtonOnly(fldName)
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' One new GUID is generated and copied into both columns, so the two always hold the same
    ''' value for a new button.
    ''' </summary>
    Protected Overrides Sub AddDirectoryLinePropertiesGuid(ByVal newBtn As DataRow)
        newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False)) = Guid.NewGuid()
        newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirLinePropsGUID, False)) = newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False))
    End Sub

    ''' <summary>
    ''' If the base Save throws, Clear is not reached, so the recorded changes remain for another
    ''' attempt.
    ''' </summary>
    Public Overrides Sub Save()
        DeviceModelState.HashTable("UpdatedNumbers") = ChangedNumbers
        MyBase.Save()
        ChangedNumbers.Clear()
    End Sub

End Class
