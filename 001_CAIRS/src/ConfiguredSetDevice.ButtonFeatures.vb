Option Strict On
Imports Infragistics.Win
Imports System.Text
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Unique.CAIRS.Common.Definition.ConfiguredSetDevice
Imports Unique.CAIRS.Common.Definition.Code
Imports Unique.CAIRS.Common.Definition
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Core.Business.Models
Imports Unique.CAIRS.Common.Schema
Imports SchemaView = Unique.CAIRS.Common.Schema.View
Imports Schema = Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports ClsDataDefinition = Unique.Utilities.Schema.ClsDataDefinition
Imports Unique.Utilities.Schema
Imports DataTable = System.Data.DataTable
Imports Unique.DTO.Table
Imports Unique.DTO.Table.SetTypeCommand
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.SetDevice


Partial Public Class ConfiguredSetDevice
    Implements IDisposable


#Region "Features"

    Friend Sub CompareAssignedButtonsToVirtualButtons()

        If Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(SchemaView.ConfiguredSetDevice.Fields.SetTypeGuid, DataRowVersion.Current)) AndAlso SetType IsNot Nothing AndAlso Buttons IsNot Nothing AndAlso Buttons.Select().Length > 0 Then

            'Need to find the last button number of the existing Set 
            Dim lastExistingButton As Integer = Buttons.Select().Where(Function(f) f.RowState <> DataRowState.Deleted).Select(Function(m) CInt(m(ConfSetButtonSchema.Fn(SchemaView.ConfiguredSetButton.Fields.Button_Number, False)))).Min()

            'Validate that there is not an existing button number on the set type 
            Dim vbParam As New ModelState("SetMain.LIST.CompareAssignedButtonsToVirtualButtons")
            ' ButtonNumber receives the lowest number among the buttons not marked deleted (a set
            ' with no buttons yet has nothing to compare).
            vbParam.HashTable.Item("SetTypeGuid") = GetDeviceValue(SchemaView.ConfiguredSetDevice.Fields.SetTypeGuid, DataRowVersion.Current)
            vbParam.HashTable.Item("SwitchType") = Me.SwitchType
            vbParam.HashTable.Item("ButtonNumber") = lastExistingButton
            vbParam.HashTable.Item("ButtonType") = ButtonType.Standard
            vbParam.SecurityActionKey = "SetManagement.SELECT"

            ' The check runs asynchronously with its own completion handler. The pending count is
            ' raised right after, and the local comparison below runs without waiting for it.
            WinController.TransferControlAsync(vbParam, AddressOf CompareAssignedButtonsToVirtualButtonsCompleted)
            UpdateAsyncProcessesRunning(1)

            ' Select() without arguments returns current rows only, so deleted buttons are left
            ' out here as well.
            Dim existingButtons = From btn As DataRow In Buttons.Select() Select New With {.ButtonNumber = CInt(btn(ConfSetButtonSchema.Fn(SchemaView.ConfiguredSetButton.Fields.Button_Number, False))), .ButtonChannel = CInt(btn(ConfSetButtonSchema.Fn(SchemaView.ConfiguredSetButton.Fields.Button_Channel, False)))}
            Dim virtualButtonSchema As New SetTypeVirtualButton()
            Dim virtualButtons = From vBtn As DataRow In SetType.Tables(virtualButtonSchema.TableName).Select() Select New With {.ButtonNumber = CInt(vBtn(virtualButtonSchema.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number))), .ButtonChannel = CInt(vBtn(virtualButtonSchema.Fn(SetTypeVirtualButton.Fields.Group_Number)))}
            ' Max throws when the set type has no virtual buttons.
            Dim lastVirtualButton As Integer = virtualButtons.Max(Function(v) v.ButtonNumber)

            For Each existingButton In existingButtons
                ' Buttons numbered above the highest virtual button are not checked. Example: with
                ' virtual buttons (1,0) and (2,0), an existing (5,0) is skipped, while (2,1)
                ' matches on number but not on channel and flags the set.
                If Not (existingButton.ButtonNumber > lastVirtualButton) Then
                    If virtualButtons.Where(Function(v) v.ButtonNumber = existingButton.ButtonNumber AndAlso v.ButtonChannel = existingButton.ButtonChannel).Count() = 0 Then
                        ' The error goes on the SetTypeGuid column of the device row. The loop
                        ' stops at the first mismatch, so the error is set only once.
                        DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(SchemaView.ConfiguredSetDevice.Fields.SetTypeGuid, False), "Buttons on existing Set do not match Button Numbers on assigned Set Type and should be changed IMMEDIATELY! Notify Cairs Administrator.")
                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adding a handler replaces the stored one instead of combining with it, and removing clears
    ''' it whatever handler is passed, so FeaturesLoaded has at most one subscriber.
    ''' </summary>
    Public Custom Event FeaturesLoaded As EventHandler
        AddHandler(value As EventHandler)
            _featuresLoaded = value
        End AddHandler
        RemoveHandler(value As EventHandler)
            _featuresLoaded = Nothing
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            If _featuresLoaded IsNot Nothing Then _featuresLoaded.Invoke(sender, e)
        End RaiseEvent
    End Event

    Private Sub SetFeatureCaption()

        Dim caption As String = FEATURES

        ' The caption becomes "Features" followed by ten line feeds, 18 characters, and is set on
        ' both the device and button tables.
        For i As Integer = 0 To 9
            caption += vbLf
        Next

        If DeviceTbl IsNot Nothing Then
            DeviceTbl.Columns(FEATURES).Caption = caption
        End If
        If Buttons IsNot Nothing Then
            Buttons.Columns(FEATURES).Caption = caption
        End If


    End Sub

    Private Sub LoadFeaturesOnLoad(onLoad As Boolean)

        ' New devices are skipped.
        If _isNew = True Then Exit Sub
        If SetType IsNot Nothing AndAlso Me.SwitchFeatures IsNot Nothing Then

            ' Features is kept read-only, and writing to a read-only column throws. It is opened
            ' only for these writes and closed again in Finally, even if a write fails.
            DeviceTbl.Columns(FEATURES).ReadOnly = False
            Buttons.Columns(FEATURES).ReadOnly = False
            Try
                ' The device row shows the features of its own button, looked up with PrimaryKey
                ' as the button number, as a standard button on channel 0.
                DeviceRow(FEATURES) = GetFeatureDisplayString(PrimaryKey, ButtonType.Standard, 0)

                For Each row As DataRow In Buttons.Rows
                    ' Reading a deleted row's current values throws
                    ' DeletedRowInaccessibleException, so those rows are skipped.
                    If row.RowState = DataRowState.Deleted Then Continue For
                    Dim buttonNumber As Integer = CInt(row(_confSetButton.Fn(SchemaView.ConfiguredSetButton.Fields.Button_Number, False)))
                    Dim btnType As ButtonType = CType(row(_confSetButton.Fn(SchemaView.ConfiguredSetButton.Fields.Button_Type, False)), ButtonType)
                    Dim buttonChannel As Integer = CInt(row(_confSetButton.Fn(SchemaView.ConfiguredSetButton.Fields.Button_Channel, False)))
                    row.Item(FEATURES) = GetFeatureDisplayString(buttonNumber, btnType, buttonChannel)
                Next
            Finally
                DeviceTbl.Columns(FEATURES).ReadOnly = True
                Buttons.Columns(FEATURES).ReadOnly = True

                ' On initial load the rows are accepted, so they go back to Unchanged and the
                ' computed text does not show as a pending edit. This also commits any other
                ' pending change on those rows.
                If onLoad Then
                    DeviceRow.AcceptChanges()
                    Buttons.AcceptChanges()
                End If

            End Try

        End If

    End Sub

#Region "Add Feature Code To Button"

    Public ReadOnly Property SwitchFeatures() As DataTable
        Get

            ' Returns Nothing when SetRecord has no table named after the view.
            If SetRecord.Tables.Contains(_switchFeatures.ViewName) Then

                Return SetRecord.Tables(_switchFeatures.ViewName)

            End If
            Return Nothing

        End Get
    End Property

    Public Sub UpdateSwitchFeatureText(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer, featureGuid As Guid, switchFeatureText As String)

        Dim btnFeatureArray As DataRow() = GetButtonFeatureRows(btnNumber, btnType, btnChannel)

        ' Does nothing when the button is missing or has no features. Only the first row with a
        ' matching SwitchFeatureGuid is updated.
        If btnFeatureArray Is Nothing Then Exit Sub

        For Each row As DataRow In btnFeatureArray
            Dim rowFeatureGuid As Guid = CType(row.Item(SchemaView.SetButtonFeaturesDetailed.Fields.SwitchFeatureGuid.ToString), Guid)
            If rowFeatureGuid = featureGuid Then
                row.Item(SchemaView.SetButtonFeaturesDetailed.Fields.Switch_Feature_Text.ToString) = switchFeatureText
                Exit For
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns True without any change when the feature row is marked deleted. Otherwise it also
    ''' returns True once the row is added.
    ''' </summary>
    Public Overridable Function AddFeatureToButton(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer, feature As DataRow, Optional featureCodeGuidColumnName As String = "GUID") As Boolean

        'feature is the row from SetTypeTemplateFeatureCodes
        'this.SwitchFeatures is the view that has the joined records from the SetButtonFeatures table and the SwitchFeatures table

        If feature.RowState = DataRowState.Deleted Then Return True

        Dim btnGuid As Guid = GetButtonGuidForFeatures(btnNumber, btnType, btnChannel)
        Dim existingFeatureCodes As List(Of Guid) = GetExistingFeatureCodeGuidsForButton(btnNumber, btnType, btnChannel)
        Dim featureCodeGuid As Guid = GuidHelper.ObjectToGuid(feature.Item(featureCodeGuidColumnName))
        Dim text As Object = Nothing

        'This is a scenario where an existing Set has a deleted record in the SetButtonFeatures table for the same button and feature code. Unfortunatly, until the Set has been updated in the database and refreshed on the client, we need to do the check for the existing, deleted record.
        'Otherwise we can't insert the new record because of a constraint (unique constraint) on the SetButtonGUID, SwitchFeatureGUID.
        If existingFeatureCodes.Contains(featureCodeGuid) Then
            ' First cannot run empty here, because the GUID came from an unchanged row of this
            ' button and unchanged rows are current rows. The first match is marked deleted before
            ' the new row is added below.
            Dim features = From f As DataRow In SwitchFeatures.Select() Where featureCodeGuid.Equals(f.Item(SchemaView.SetButtonFeaturesDetailed.Fields.GUID.ToString)) Select f
            features.First.Delete()
        End If


        ' SX20 switches take the text from the SwitchFeatureText column, and every other switch
        ' type takes it from AddCommand.
        If Me.SwitchType = Unique.DTO.Table.Switch.SwitchType.SX20 Then
            text = feature.Item(SWITCH_FEATURE_TEXT)
        Else
            text = feature.Item(ADD_COMMAND)
        End If

        'Insert the new value///////////////////////////////////////////////////////////////////////////////////////////
        Dim featureCode As SwitchFeaturesDetailed = New SwitchFeaturesDetailed(feature)
        Dim setButtonFeatures As SetButtonFeaturesDetailed = New SetButtonFeaturesDetailed(Me.SetRecord)
        setButtonFeatures.NewRow()
        ' The row's GUID column holds the feature code GUID, the same value as
        ' SwitchFeatureCodeGUID. GetExistingFeatureCodeGuidsForButton and RemoveFeatureFromButton
        ' match on this column, while SetButtonFeaturesGUID gets a fresh key for every row.
        setButtonFeatures.Values.GUID = featureCodeGuid
        setButtonFeatures.Values.SetButtonFeaturesGUID = Guid.NewGuid
        setButtonFeatures.Values.SwitchFeatureGUID = featureCode.Values.FeatureGuid
        setButtonFeatures.Values.SetButtonGUID = btnGuid
        setButtonFeatures.Values.FeatureName = featureCode.Values.FeatureName
        setButtonFeatures.Values.ManufacturerFeatureName = featureCode.Values.ManufacturerFeatureName
        setButtonFeatures.Values.SwitchFeatureText = StringManip.ObjectToCStr(text)
        setButtonFeatures.Values.SwitchType = featureCode.Values.SwitchType
        setButtonFeatures.Values.Category = featureCode.Values.Category
        setButtonFeatures.Values.AddFeatureCode = featureCode.Values.AddFeatureCode
        setButtonFeatures.Values.DeleteFeatureCode = featureCode.Values.DeleteFeatureCode
        setButtonFeatures.Values.SwitchFeatureCodeGUID = featureCodeGuid
        setButtonFeatures.AddCurrentRow()

        Try
            Buttons.Columns(FEATURES).ReadOnly = False
            DeviceTbl.Columns(FEATURES).ReadOnly = False
            Dim featureDisplayString As String = GetFeatureDisplayString(btnNumber, btnType, btnChannel)
            GetButton(btnNumber, btnType, btnChannel).Item(FEATURES) = featureDisplayString
            If SetType IsNot Nothing Then
                ' The grid button shows the manufacturer names joined by commas, and is updated
                ' only when a set type is loaded.
                GetButtonAppearance(btnNumber, btnType).ButtonDisplay = GetManufacturerFeatureName(btnNumber, btnType, btnChannel)
            End If
        Finally
            Buttons.Columns(FEATURES).ReadOnly = True
            DeviceTbl.Columns(FEATURES).ReadOnly = True
        End Try


        RaiseEvent ButtonTextChanged(Me, EventArgs.Empty)

        Return True

    End Function

    ''' <summary>
    ''' Gets the features for the given button.
    ''' </summary>
    ''' <param name="btnGuid">The GUID of the button to get the features for.</param>
    ''' <returns></returns>
    Private Function GetFeaturesForButton(btnGuid As Guid) As DataRow()

        ' DataTable.Select with a filter returns only current rows, so features marked deleted
        ' drop out here. The Length = 0 checks made right after Delete rely on this.
        Return SwitchFeatures.Select(String.Format("{0}='{1}'", _switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.SetButtonGuid), btnGuid))

    End Function

    Public Overridable Function GetButtonGuidForFeatures(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As Guid
        Return GetButtonValue(Of Guid)(SchemaView.ConfiguredSetButton.Fields.GUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)
    End Function

    ''' <summary>
    ''' Gets a list of fields that need to be shown in the dataGrid
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function GetFeatureFieldsToShow() As List(Of String)

        Dim fields As New List(Of String)
        fields.Add(FEATURES)
        Return fields

    End Function

    ''' <summary>
    ''' Gets the CL/Add/Delete commands assigned to the provided button node.
    ''' </summary>
    ''' <param name="btnNumber">The node to obtain the assigned CL/Add/Delete commands for.</param>
    ''' <returns>The feature rows assigned to the button</returns>
    ''' <remarks></remarks>
    Public Function GetButtonFeatureRows(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As DataRow()

        ' Returns Nothing, not an empty array, both when the button is missing and when it has no
        ' features.
        Dim button As DataRow = Me.GetButton(btnNumber, btnType, btnChannel)

        If button Is Nothing Then Return Nothing

        Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
        Dim buttonFutures() As DataRow = GetFeaturesForButton(btnGuid)

        If buttonFutures.Length > 0 Then
            Return buttonFutures
        Else
            Return Nothing
        End If

    End Function

    Public Function GetGenericFeatureGuid(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As List(Of Guid)

        Dim value As New List(Of Guid)

        Dim button As DataRow = Me.GetButton(btnNumber, btnType, btnChannel)

        If button Is Nothing Then Return Nothing

        Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
        Dim buttonFeatures() As DataRow = GetFeaturesForButton(btnGuid)

        If buttonFeatures.Length > 0 Then
            For Each row As DataRow In buttonFeatures

                ' Collects SwitchFeatureGuid values, not the row GUID that the Add and Remove
                ' methods match on.
                value.Add(CType(row(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.SwitchFeatureGuid)), Guid))

            Next

            Return value
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Gets the features in the form "Featurename: Featureshortname (command)"
    ''' </summary>
    ''' <param name="btnNumber">The node to obtain the assigned CL/Add/Delete commands for.</param>
    ''' <returns>A string containing the information about the features for the given button</returns>
    ''' <remarks></remarks>
    Public Function GetFeatureDisplayString(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As String

        Dim button As DataRow = Me.GetButton(btnNumber, btnType, btnChannel)

        If button Is Nothing Then Return String.Empty

        Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
        Dim buttonFutures() As DataRow = GetFeaturesForButton(btnGuid)

        If buttonFutures.Length > 0 Then

            Dim value As New StringBuilder

            For Each row As DataRow In buttonFutures

                ' Example: FeatureName "Hold", ManufacturerFeatureName "HLD" and text " H1 " give
                ' "Hold: HLD", a new line, four spaces and "(H1)", then another new line. Each
                ' feature adds one such block.
                value.Append(row(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.Feature_Name)).ToString & ": " & _
                             row(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name)).ToString & _
                             ControlChars.NewLine & Space(4) & "(" & row(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.Switch_Feature_Text)).ToString().Trim & ")" & ControlChars.NewLine)

            Next

            Return value.ToString

        Else
            Return String.Empty
        End If

    End Function

    Public Overridable Function GetDeletedFeatureCodeGuidsForButton(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As List(Of Guid)

        Dim featureGuids As New List(Of Guid)
        Dim button As DataRow = GetButton(btnNumber, btnType, btnChannel)

        ' Returns Nothing when the button is missing, and an empty list when it has no deleted
        ' features.
        If button Is Nothing Then Return Nothing

        For Each row As DataRow In SwitchFeatures.Rows
            If row.RowState = DataRowState.Deleted Then

                ' A deleted row throws when its current values are read, so the button key and
                ' GUID are taken from the Original version. SwitchFeatures.Rows, unlike Select,
                ' still holds deleted rows.
                Dim buttonGuidFK As Guid = CType(row(SchemaView.SetButtonFeaturesDetailed.Fields.SetButtonGuid.ToString, DataRowVersion.Original), Guid)
                Dim buttonGuid As Guid = CType(button(Schema.SetButton.Fields.Guid.ToString), Guid)

                If buttonGuidFK = buttonGuid Then
                    featureGuids.Add(CType(row(SchemaView.SetButtonFeaturesDetailed.Fields.GUID.ToString, DataRowVersion.Original), Guid))
                End If
            End If
        Next


        Return featureGuids


    End Function

    ''' <summary>
    ''' Leaving btnChannel out passes 0.
    ''' </summary>
    Public Overridable Function GetExistingFeatureCodeGuidsForButton(btnNumber As Integer, btnType As ButtonType, Optional btnChannel As Integer = Nothing) As List(Of Guid)

        Dim featureGuids As New List(Of Guid)
        Dim button As DataRow = GetButton(btnNumber, btnType, btnChannel)

        If button Is Nothing Then Return Nothing

        Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
        Dim btnFeatures As DataRow() = GetFeaturesForButton(btnGuid)

        For Each row As DataRow In btnFeatures
            'Only add the feature code guid if we haven't made a change. Otherwise, if a feature on the button has been changed then we'd be duplicating the GUID.
            If row.RowState = DataRowState.Unchanged Then
                featureGuids.Add(DirectCast(row("GUID"), Guid))
            End If
        Next

        Return featureGuids

    End Function

    ''' <summary>
    ''' Gets the Guids of the features that are going to be added.
    ''' </summary>
    ''' <param name="btnNumber">The number of the button to get the feature guids for.</param>
    ''' <returns>The guids of the features that are going to be added.</returns>
    Public Overridable Function GetNewFeatureCodeGuidsForButton(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As List(Of Guid)

        Dim featureGuids As New List(Of Guid)
        Dim button As DataRow = GetButton(btnNumber, btnType, btnChannel)

        If button Is Nothing Then Return Nothing

        Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
        Dim btnFeatures As DataRow() = GetFeaturesForButton(btnGuid)

        For Each row As DataRow In btnFeatures

            ' Select never returns Deleted or Detached rows, so only Added and Modified rows
            ' remain. A modified existing feature counts as new here.
            If row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Detached _
            OrElse row.RowState = DataRowState.Unchanged Then

                Continue For

            Else

                featureGuids.Add(DirectCast(row("GUID"), Guid))

            End If

        Next

        Return featureGuids

    End Function


    Public Overridable Function GetButtonNumberForFeature(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As Integer

        Dim type As SchemaView.ConfiguredSetButton.ConfiguredSetButtonType = CType(CInt(GetButtonValue(SchemaView.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current)), SchemaView.ConfiguredSetButton.ConfiguredSetButtonType)
        ' A user button keeps its own number, and any other button maps to the device's
        ' PrimaryKey, the same number the device row uses when features load.
        If type = SchemaView.ConfiguredSetButton.ConfiguredSetButtonType.UserButton Then '   User Button 
            Return btnNumber
        Else
            Return PrimaryKey
        End If


    End Function


    Public Function GetManufacturerFeatureName(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer) As String

        Dim button As DataRow = Me.GetButton(btnNumber, btnType, btnChannel)

        ' Returns Nothing when the button is missing, but an empty string when it has no features.
        If button Is Nothing Then Return Nothing

        Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
        Dim buttonFutures() As DataRow = GetFeaturesForButton(btnGuid)

        If buttonFutures.Length > 0 Then

            Dim value As New StringBuilder
            Dim appendBreak As Boolean

            For Each row As DataRow In buttonFutures

                If appendBreak Then value.Append(", ")

                value.Append(row(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name)).ToString)
                appendBreak = True

            Next

            Return value.ToString

        Else
            Return String.Empty
        End If

    End Function


    ''' <summary>
    ''' Removes an added feature code from the given button.
    ''' </summary>
    ''' <param name="btnNumber">The number of the button to have the feature code removed from.</param>
    ''' <param name="featureCodeGuid">The GUID of the feature, stored in SetTypeFeatureCodes table's GUID field.</param>
    ''' <remarks></remarks>
    Public Overridable Sub RemoveFeatureFromButton(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer, featureCodeGuid As Guid, Optional allowRemoveButton As Boolean = True)


        Dim button As DataRow = Me.GetButton(btnNumber, btnType, btnChannel)

        If button IsNot Nothing Then

            ' Read before any feature is deleted, while the button row is still in place.
            Dim isUserButton As Boolean = ((CInt(GetButtonValue(SchemaView.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current)) = 1))


            Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)

            ' Matches the row GUID, which AddFeatureToButton sets to the feature code GUID. The
            ' array from Select is a snapshot, so deleting rows in the loop below does not change
            ' the sequence being read.
            Dim features As IEnumerable(Of DataRow) = From feature As DataRow In Me.GetFeaturesForButton(btnGuid) Where featureCodeGuid.Equals(feature(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.GUID)))

            If features.Count > 0 Then
                For Each row As DataRow In features
                    row.Delete()
                Next
            End If

            ' The appearance is fetched before the button may be deleted below.
            Dim bs As ButtonAppearance = GetButtonAppearance(btnNumber, btnType)

            'If we have already deleted all features for a given button, then we shouldn't delete it again.
            'Here we are making sure we only delete it if it is a user button and if there are no added features.
            'We make sure that we delete the 'generic' features that have been added and are just sitting on
            'The button number. This includes speed dial entry and inhangers (currently).
            'If we didn't delete these, then the button would be an improper 'generic' button.
            If isUserButton AndAlso GetFeaturesForButton(btnGuid).Length = 0 Then
                ' With allowRemoveButton False, a user button left with no features is kept.
                If allowRemoveButton Then
                    RemoveTempFeaturesFromButtons(btnNumber, btnType)
                    Me.DeleteButton(btnNumber, btnType, btnChannel, ActionProcessing.All, False, False)
                End If
            End If
            Try
                Buttons.Columns(ConfiguredSetDevice.FEATURES).ReadOnly = False
                DeviceTbl.Columns(ConfiguredSetDevice.FEATURES).ReadOnly = False
                Dim featureDisplayString As String = GetFeatureDisplayString(btnNumber, btnType, btnChannel)
                GetButton(btnNumber, btnType, btnChannel).Item(ConfiguredSetDevice.FEATURES) = featureDisplayString
                bs.ButtonDisplay = featureDisplayString
            Finally
                Buttons.Columns(ConfiguredSetDevice.FEATURES).ReadOnly = True
                DeviceTbl.Columns(ConfiguredSetDevice.FEATURES).ReadOnly = True
            End Try


            RaiseEvent ButtonTextChanged(Me, EventArgs.Empty)

        End If

    End Sub

    Public Sub RemoveFeatureFromButtonByGeneric(btnNumber As Integer, btnType As ButtonType, btnChannel As Integer, featureGuid As Guid)


        Dim button As DataRow = Me.GetButton(btnNumber, btnType, btnChannel)

        If button IsNot Nothing Then

            Dim isUserButton As Boolean = ((CInt(GetButtonValue(SchemaView.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current)) = 1))

            Dim btnGuid As Guid = DirectCast(button.Item("GUID"), Guid)
            ' Matches on SwitchFeatureGuid instead of the row GUID.
            Dim features As IEnumerable(Of DataRow) = From feature As DataRow In Me.GetFeaturesForButton(btnGuid) Where featureGuid.Equals(feature(_switchFeatures.Fn(SchemaView.SetButtonFeaturesDetailed.Fields.SwitchFeatureGuid)))
            If features.Count > 0 Then
                For Each row As DataRow In features
                    row.Delete()
                Next
            End If

            ' Unlike RemoveFeatureFromButton, this does not clear temporary features, refresh the
            ' Features text or raise ButtonTextChanged.
            If isUserButton AndAlso GetFeaturesForButton(btnGuid).Length = 0 Then
                Me.DeleteButton(btnNumber, btnType, btnChannel, ActionProcessing.All, False, False)
            End If

        End If

    End Sub


#End Region 'Add Feature Code To Button

#End Region 'Features


End Class 'ConfiguredSetDevice
