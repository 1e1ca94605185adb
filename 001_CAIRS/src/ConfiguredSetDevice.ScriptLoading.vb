' Fills switch-script parameters with current values when a script is loaded, queues install and
' delete scripts for a set's buttons, and reacts to group changes on a button. The ScriptLoaded
' handler reads each parameter row's table and field and looks up the value on the device, a
' button, the set template or multiline hunt data. If none is found, it writes the script's
' default back into that source. LoadInstallScriptsForExistingSet sets
' _blockNewScriptsUntilInstallComplete, which the handler checks, around the primary number's
' install. SaveScripts stores the script DataSet as binary in the device's PendingScripts field,
' and CheckRequiredFieldsForDevice marks empty required device fields.
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Common
Imports Unique.CutUtility
Imports Unique.CAIRS.DAO
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.SharedMethods
Imports Unique.CAIRS.ClientFacade.Exceptions
Imports Unique.CAIRS.Core.Business
Imports System.Reflection
Imports Unique.CAIRS.Common.Schema.Wopr
Imports Unique.CAIRS.Common.Schema.View
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

Partial Public Class ConfiguredSetDevice
    Implements IDisposable

#Region " Scripts "

    ''' <summary>
    ''' Resolves a value for each Unchanged row of the SwitchScriptParameter table and stores it in
    ''' that row's "Value" column. A value found in the data source wins. Otherwise the row's
    ''' default is pushed into the matching source (device, special switch field, button or hunt
    ''' group row) and also copied into "Value".
    ''' </summary>
    Protected Overridable Sub scriptParameters_ScriptLoaded(ByVal s As Object, ByVal e As ScriptLoadedEventArgs)
        With New SwitchScriptMain
            ' While the install block is on, parameters are left alone until SwitchScriptMain
            ' holds at least one Unchanged row; the first call that finds one turns the block off
            ' and carries on.
            If _blockNewScriptsUntilInstallComplete Then
                ' The mask keeps only Unchanged rows: an Added row (4) gives 4, not 2, and a
                ' Deleted row (8) gives 0 once the Deleted bit is cleared.
                Dim data As IEnumerable(Of DataRow) = From p In Scripts.Tables(.TableName).Select() Where (p.RowState And Not DataRowState.Deleted) = DataRowState.Unchanged Select p
                If data.Count = 0 Then
                    Exit Sub
                Else
                    _blockNewScriptsUntilInstallComplete = False
                End If
            End If
        End With
        With New SwitchScriptParameter
            ' The column is added on first use with the default String type, so both found values
            ' and defaults are kept as text.
            If Not Scripts.Tables(.TableName).Columns.Contains("Value") Then
                Scripts.Tables(.TableName).Columns.Add("Value")
            End If
            Dim data As IEnumerable(Of DataRow) = From p In Scripts.Tables(.TableName).Select() Where (p.RowState And Not DataRowState.Deleted) = DataRowState.Unchanged Select p
            For Each scriptP As DataRow In data
                Dim tbl As String = scriptP(.Fn(SwitchScriptParameter.Fields.TABLE)).ToString()
                Dim fld As String = scriptP(.Fn(SwitchScriptParameter.Fields.FIELD)).ToString()
                Dim valueFromDB As String = Nothing
                Dim fromDB As Boolean = False
                ' A parameter with no table or no field skips every lookup and leaves fromDB
                ' False, so its default only reaches the "Value" column and is never written into
                ' a data source.
                If Not String.IsNullOrEmpty(tbl) AndAlso Not String.IsNullOrEmpty(fld) Then

                    fromDB = True
                    'wopr renames:
                    If tbl = CallPickUpGroup.TblName Then
                        tbl = CallPickUpGroupMember.TblName
                        If fld = CallPickUpGroup.Fields.GUID.ToString Then
                            fld = CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString
                        End If
                    ElseIf tbl = "IntercomGroup" Then
                        tbl = "IntercomGroupMember"
                        If fld = Schema.IntercomGroup.Fields.GUID.ToString Then
                            fld = Schema.IntercomGroupMember.Fields.IntercomGroupGUID.ToString
                        End If
                    End If
                    ' The display form of the button number is swapped for the raw Button_Number
                    ' column. Because "SetButton" matches none of the branches below, it is read
                    ' through the button branch at the end.
                    If fld = ConfSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.BUTTON_NUMBER_DISPLAY) Then
                        tbl = "SetButton"
                        fld = ConfSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.Button_Number)
                    End If

                    If tbl = "SetMain" Then
                        valueFromDB = GetDeviceValueTranslated(fld, DataRowVersion.Current)
                    ElseIf tbl = "SpecializedSwitchFields" Then
                        valueFromDB = GetSpecialSwitchField(fld)
                    ElseIf tbl = SetDeviceSchema.ViewName Then
                        valueFromDB = Convert.ToString(GetSetDeviceValue(fld))
                    ElseIf tbl = "SwitchHuntGroup" Then
                        ' Hunt group values exist only on devices that implement IMultilineHunt
                        ' and have loaded MLHG data; the first row (index 0) of the pilot data is
                        ' read.
                        If GetType(IMultilineHunt).IsAssignableFrom(Me.GetType) Then
                            With CType(Me, IMultilineHunt).MLHG
                                If .Data IsNot Nothing Then
                                    With New SwitchArgumentIndex(.PilotData)
                                        valueFromDB = .GetValue(tbl, fld, 0, DataRowVersion.Current).ToString
                                    End With
                                End If
                            End With
                        End If
                    ElseIf tbl = "SwitchHuntGroupMember" Then
                        If GetType(IMultilineHunt).IsAssignableFrom(Me.GetType) Then
                            With CType(Me, IMultilineHunt).MLHG
                                If .Data IsNot Nothing Then
                                    ' Members are read from MemberData, again taking the first row
                                    ' only.
                                    With New SwitchArgumentIndex(.MemberData)
                                        valueFromDB = .GetValue(tbl, fld, 0, DataRowVersion.Current).ToString
                                    End With
                                End If
                            End With
                        End If
                    ElseIf tbl = "SetTemplate" AndAlso _setTemplate IsNot Nothing Then
                        ' Template fields are read only if the template row has that column;
                        ' otherwise valueFromDB stays Nothing and the default applies.
                        If _setTemplate.Table.Columns.Contains(fld) Then
                            valueFromDB = Convert.ToString(_setTemplate(fld))
                        End If
                    Else
                        'Work-around for PRB0028132: use the original button value
                        If Buttons.Columns.Contains(fld) Then
                            ' When REPLACE_ORIG_BUTTON_REF is set, the value comes from the
                            ' Original row version, that is, the button as it was before the
                            ' current edits. A DBNull flag counts as not set.
                            If scriptP(.Fn(SwitchScriptParameter.Fields.REPLACE_ORIG_BUTTON_REF)) IsNot DBNull.Value AndAlso CBool(scriptP(.Fn(SwitchScriptParameter.Fields.REPLACE_ORIG_BUTTON_REF))) = True Then
                                valueFromDB = GetButtonValueTranslated(fld, e.ButtonNumber, e.ButtonType, 0, DataRowVersion.Original)
                            Else
                                valueFromDB = GetButtonValueTranslated(fld, e.ButtonNumber, e.ButtonType, 0, DataRowVersion.Current)
                            End If

                            'End W/A
                        End If
                    End If
                End If

                ' An empty string from a lookup counts the same as nothing found, so the default
                ' replaces it.
                If String.IsNullOrEmpty(valueFromDB) Then
                    'None found in DB - take default from the Scripts table
                    Dim defaultValue As Object = scriptP(.Fn(SwitchScriptParameter.Fields.DEFAULT_VALUE_OBJECT))
                    If Not defaultValue Is DBNull.Value Then
                        If fromDB AndAlso tbl = "SetMain" Then
                            If DeviceTbl.Columns(fld).DataType Is GetType(Guid) Then
                                If SetRecord.Tables.Contains(Displays.DropDownTableName(fld)) Then
                                    ' The event is raised before the drop-down rows are searched,
                                    ' passing the field name and the Buttons table.
                                    RaiseEvent BeforeLoadDefaultGuidFromScript(Me, New BeforeLoadDefaultGuidFromScriptEventArgs(fld, Buttons))

                                    Dim rows As IEnumerable(Of DataRow) = From p In SetRecord.Tables(Displays.DropDownTableName(fld)).Select Where Convert.ToString(p("ValueKEY")) = Convert.ToString(defaultValue)
                                    If rows.Count > 0 Then
                                        SetDeviceValue(fld, rows.First.Item("ValueKEY"))
                                    End If
                                End If
                            Else
                                SetDeviceValue(fld, defaultValue)
                            End If
                        ElseIf fromDB AndAlso tbl = "SpecializedSwitchFields" Then
                            ' Special switch fields take the default as is, with no drop-down
                            ' check.
                            SetSpecialSwitchField(fld, defaultValue)
                        ElseIf fromDB AndAlso Buttons.Columns.Contains(fld) Then
                            ' Button Guid fields follow the same drop-down match as device fields,
                            ' on the button named by the event's number and type at index 0.
                            If Buttons.Columns(fld).DataType Is GetType(Guid) Then
                                If SetRecord.Tables.Contains(Displays.DropDownTableName(fld)) Then
                                    RaiseEvent BeforeLoadDefaultGuidFromScript(Me, New BeforeLoadDefaultGuidFromScriptEventArgs(fld, Buttons))

                                    Dim rows As IEnumerable(Of DataRow) = From p In SetRecord.Tables(Displays.DropDownTableName(fld)).Select Where Convert.ToString(p("ValueKEY")) = Convert.ToString(defaultValue)
                                    If rows.Count > 0 Then
                                        SetButtonValue(fld, rows.First.Item("ValueKEY"), e.ButtonNumber, e.ButtonType, 0)
                                    End If
                                End If
                            Else
                                SetButtonValue(fld, defaultValue, e.ButtonNumber, e.ButtonType, 0)
                            End If
                        ElseIf tbl = "SwitchHuntGroup" OrElse tbl = "SwitchHuntGroupMember" Then
                            If GetType(IMultilineHunt).IsAssignableFrom(Me.GetType) Then
                                With CType(Me, IMultilineHunt).MLHG
                                    If tbl = "SwitchHuntGroup" Then
                                        ' A hunt group default fills the first row only when that
                                        ' cell is DBNull, so an existing value is never
                                        ' overwritten; missing data, column or rows skip the
                                        ' write.
                                        If .PilotData IsNot Nothing AndAlso .PilotData.Tables(tbl).Columns.Contains(fld) AndAlso .PilotData.Tables(tbl).Rows.Count > 0 AndAlso .PilotData.Tables(tbl).Rows(0).Item(fld) Is DBNull.Value Then
                                            .PilotData.Tables(tbl).Rows(0).Item(fld) = defaultValue
                                        End If
                                    Else
                                        If .MemberData IsNot Nothing AndAlso .MemberData.Tables(tbl).Columns.Contains(fld) AndAlso .MemberData.Tables(tbl).Rows.Count > 0 AndAlso .MemberData.Tables(tbl).Rows(0).Item(fld) Is DBNull.Value Then
                                            .MemberData.Tables(tbl).Rows(0).Item(fld) = defaultValue
                                        End If
                                    End If
                                End With
                            End If
                        End If
                        ' "Value" gets the default whether or not a source above accepted it.
                        scriptP("Value") = defaultValue
                    End If
                Else
                    scriptP("Value") = valueFromDB
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Queues an ADDED install script for one button, but only when InstallNumberInSwitch is true
    ''' for that number. The generated table name is passed both as the script table and as the
    ''' field table, with BUTTON_NAME as the field. Callers inside this class pass doAsync False.
    ''' </summary>
    Protected Sub LoadInstallButtonNumberScript(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, Optional ByVal doAsync As Boolean = True)
        If InstallNumberInSwitch(btnNumber) Then
            ScriptParameters.AddScriptToCollection(GetInstallDeleteScriptTableName(btnNumber, btnType, False), SwitchScriptTableAssoc.DataRowState.ADDED,
                                    GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), SetTypeForScripts, btnNumber, btnType,
                                    GetInstallDeleteScriptTableName(btnNumber, btnType, False), ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.BUTTON_NAME), Nothing, doAsync, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Queues a feature script in the MODIFIED state against the SpecializedSwitchFields
    ''' FEATURE_NUMBERS field, always asynchronous, whatever the button's features are.
    ''' </summary>
    Protected Sub LoadInstallFeatureButtonScript(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType)
        ScriptParameters.AddScriptToCollection("SetButtonFeatures", SwitchScriptTableAssoc.DataRowState.MODIFIED,
                                    GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), SetTypeForPort, btnNumber, btnType, "SpecializedSwitchFields", Schema.SpecializedSwitchFields.Fields.FEATURE_NUMBERS.ToString(), Nothing, True, Nothing)
    End Sub

    ''' <summary>
    ''' Points the IntercomGroup GUID script field at the button's translated group value and queues
    ''' an ADDED script on the member table. The ScriptLoaded handler maps that group table and
    ''' field onto the member table.
    ''' </summary>
    Protected Sub LoadInstallIntercomButtonScript(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType)
        Dim mem As New Schema.IntercomGroupMember
        SetScriptFieldToValue("IntercomGroup", Schema.IntercomGroup.Fields.GUID.ToString,
            GetButtonValueTranslated(Schema.View.ConfiguredSetButton.Fields.IntercomGroupGUID, btnNumber, btnType, 0, DataRowVersion.Current), btnNumber, btnType, False,
                False, False, SwitchScriptTableAssoc.DataRowState.ADDED, mem.TableName, True)
    End Sub

    ''' <summary>
    ''' Same pattern as the intercom install, for call pickup groups, with the group table and field
    ''' that the handler redirects to CallPickUpGroupMember.
    ''' </summary>
    Protected Sub LoadInstallCpuButtonScript(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType)
        Dim mem As New Schema.CallPickUpGroupMember
        SetScriptFieldToValue(Schema.CallPickUpGroup.TblName, Schema.CallPickUpGroup.Fields.GUID.ToString,
            GetButtonValueTranslated(Schema.View.ConfiguredSetButton.Fields.CallPickUpGroupGUID, btnNumber, btnType, 0, DataRowVersion.Current), btnNumber, btnType, False,
                False, False, SwitchScriptTableAssoc.DataRowState.ADDED, mem.TableName, True)
    End Sub

    ''' <summary>
    ''' Delete counterpart of the number install: the script name is built with the delete flag
    ''' True, the state is DELETED, it runs synchronously, and there is no InstallNumberInSwitch
    ''' check.
    ''' </summary>
    Protected Overridable Sub LoadDeleteButtonScript(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType)
        ScriptParameters.AddScriptToCollection(GetInstallDeleteScriptTableName(btnNumber, btnType, True), SwitchScriptTableAssoc.DataRowState.DELETED,
                                    GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), SetTypeForScripts, btnNumber, btnType,
                                    GetInstallDeleteScriptTableName(btnNumber, btnType, True), ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.BUTTON_NAME), Nothing, False, Nothing)
    End Sub

    ''' <summary>
    ''' Return true or false from a final check before loading install scripts for buttons.
    ''' </summary>
    ''' <remarks>A pay telset shouldn't load a console.</remarks>
    Protected Overridable Function LoadInstallScriptsForExistingSetFinalCheck(ByVal btnNumber As Integer) As Boolean
        ' The base class accepts every button; overrides return False to leave a button out of the
        ' install loop.
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds install scripts for every live button of an existing set. The primary number is
    ''' done first and synchronously while new scripts are blocked, and then each other button by
    ''' its configured type.
    ''' </summary>
    Friend Overridable Sub LoadInstallScriptsForExistingSet()
        _blockNewScriptsUntilInstallComplete = True

        ' Features are converted unless the set type is changing because of a template change and
        ' that template has a non-empty Set_Number_Assoc.
        Dim convertFeatures As Boolean = Not _changingSetTypeAsResultOfSetTemplateChange OrElse GuidHelper.IsGuidValueEmpty(_setTemplate(SetTemplateSchema.Fn(Schema.SetTemplate.Fields.Set_Number_Assoc)))
        LoadInstallButtonNumberScript(PrimaryKey, SetTypeButton.ButtonType.Standard, False)
        If convertFeatures Then Me.ConvertFeatures(PrimaryKey, SetTypeButton.ButtonType.Standard)

        ' The block is cleared here even if the handler has not cleared it yet, so the loop below
        ' is never held back.
        _blockNewScriptsUntilInstallComplete = False

        For Each r As DataRow In Buttons.Rows
            ' Deleted rows are skipped because reading their fields would throw
            ' DeletedRowInaccessibleException.
            If r.RowState = DataRowState.Deleted Then Continue For
            Dim buttonNumber As Integer = CInt(r(ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.Button_Number)))
            Dim btnType As SetTypeButton.ButtonType = CType(r(ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.Button_Type)), SetTypeButton.ButtonType)
            Dim btnTypeConfiguredSet As View.ConfiguredSetButton.ConfiguredSetButtonType = CType(r(ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.ConfSetButtonType)), View.ConfiguredSetButton.ConfiguredSetButtonType)
            ' The primary number with type value 0 was already handled above, so it is not queued
            ' twice.
            If buttonNumber = PrimaryKey AndAlso btnType = 0 Then Continue For
            If LoadInstallScriptsForExistingSetFinalCheck(buttonNumber) = False Then Continue For
            ' Number buttons get an install script and, if they have any FEATURES text, a feature
            ' conversion. CPU, Intercom and Feature buttons each use their own loader, and any
            ' other type is skipped.
            If btnTypeConfiguredSet = View.ConfiguredSetButton.ConfiguredSetButtonType.Number Then
                LoadInstallButtonNumberScript(buttonNumber, btnType, False)
                If Not String.IsNullOrEmpty(Convert.ToString(r.Item(FEATURES))) AndAlso convertFeatures Then
                    Me.ConvertFeatures(buttonNumber, btnType)
                End If
            ElseIf btnTypeConfiguredSet = View.ConfiguredSetButton.ConfiguredSetButtonType.CPU Then
                LoadInstallCpuButtonScript(buttonNumber, btnType)
            ElseIf btnTypeConfiguredSet = View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom Then
                LoadInstallIntercomButtonScript(buttonNumber, btnType)
                'Feature button:
            ElseIf btnTypeConfiguredSet = View.ConfiguredSetButton.ConfiguredSetButtonType.Feature Then
                LoadInstallFeatureButtonScript(buttonNumber, btnType)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when no scripts exist. Otherwise it marks every script row Unchanged first,
    ''' which is the only state the ScriptLoaded handler reads, then stores the binary form in
    ''' PendingScripts.
    ''' </summary>
    Private Sub SaveScripts()
        If _scripts IsNot Nothing Then
            _scripts.AcceptChanges()
            Dim srx As New Serialize
            Dim ba As Byte() = srx.SerializeBinary(_scripts)
            SetDeviceValue(View.ConfiguredSetDevice.Fields.PendingScripts, ba, False)
        End If
    End Sub

#End Region
#Region " Specialized Buttons "

    ''' <summary>
    ''' Keeps a button's call pickup membership in line with a new group value. An empty value
    ''' clears the member GUID, queues a delete and empties a CpuGroup appearance. A non-empty value
    ''' ensures a member GUID, marks an empty appearance as CpuGroup and queues an add. Scripts are
    ''' queued only when UseWopr is on, and ButtonTextChanged is raised every time.
    ''' </summary>
    Protected Overridable Sub InternalCallPickupGroupChanged(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal value As Object)
        Dim deleteScript As Boolean = False
        Dim addScript As Boolean = False
        Dim appear As ButtonAppearance = GetButtonAppearance(btnNumber, btnType)
        ' With no appearance for the button, both flags stay False, so no script is queued, though
        ' the event still fires.
        If appear IsNot Nothing Then
            If GuidHelper.IsGuidValueEmpty(value) Then
                SetButtonValue(View.ConfiguredSetButton.Fields.CallPickUpGroupMemberGUID, DBNull.Value, btnNumber, btnType, 0)
                deleteScript = True
                If appear.Appearance = ButtonAppearance.AppearanceType.CpuGroup Then
                    appear.Appearance = ButtonAppearance.AppearanceType.Empty
                    appear.ButtonDisplay = String.Empty
                End If
            Else
                ' A delete is also queued when the group was set in the Original version but the
                ' Proposed version is empty. For example, original group G1 and proposed empty
                ' gives both a delete and an add.
                If Not GuidHelper.IsGuidValueEmpty(GetButtonValue(View.ConfiguredSetButton.Fields.CallPickUpGroupGUID, btnNumber, btnType, 0, DataRowVersion.Original)) AndAlso _
                    GuidHelper.IsGuidValueEmpty(GetButtonValue(View.ConfiguredSetButton.Fields.CallPickUpGroupGUID, btnNumber, btnType, 0, DataRowVersion.Proposed)) Then
                    deleteScript = True
                End If
                addScript = True
                ' An existing member GUID is kept; a new one is made only when the button has
                ' none.
                If GuidHelper.IsGuidValueEmpty(GetButtonValue(View.ConfiguredSetButton.Fields.CallPickUpGroupMemberGUID, btnNumber, btnType, 0, DataRowVersion.Current)) Then
                    SetButtonValue(View.ConfiguredSetButton.Fields.CallPickUpGroupMemberGUID, Guid.NewGuid(), btnNumber, btnType, 0)
                End If
                If appear.Appearance = ButtonAppearance.AppearanceType.Empty Then
                    appear.Appearance = ButtonAppearance.AppearanceType.CpuGroup
                End If
            End If
        End If


        If UseWopr Then
            Dim mem As New Schema.CallPickUpGroupMember
            If deleteScript Then
                ScriptParameters.AddScriptToCollection(mem.TableName, SwitchScriptTableAssoc.DataRowState.DELETED,
                    Me.GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), SetTypeForPort, btnNumber, btnType, mem.TableName, mem.Fn(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID), Nothing, True, Nothing)
            End If
            If addScript Then
                LoadInstallCpuButtonScript(btnNumber, btnType)
            End If
        End If
        RaiseEvent ButtonTextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Intercom version of the call pickup handler. Here a delete is queued whenever the Original
    ''' group is non-empty, so reassigning from G1 to G2 removes the old membership before the add.
    ''' The button's display text is also refreshed from the translated group value.
    ''' </summary>
    Protected Overridable Sub InternalIntercomGroupChanged(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal value As Object)
        Dim deleteScript As Boolean = False
        Dim addScript As Boolean = False
        Dim appear As ButtonAppearance = GetButtonAppearance(btnNumber, btnType)
        If appear IsNot Nothing Then
            If GuidHelper.IsGuidValueEmpty(value) Then
                SetButtonValue(View.ConfiguredSetButton.Fields.IntercomGroupMemberGUID, DBNull.Value, btnNumber, btnType, 0)
                deleteScript = True
                If appear.Appearance = ButtonAppearance.AppearanceType.IntercomGroup Then
                    appear.Appearance = ButtonAppearance.AppearanceType.Empty
                    appear.ButtonDisplay = String.Empty
                End If
            Else
                If Not GuidHelper.IsGuidValueEmpty(GetButtonValue(View.ConfiguredSetButton.Fields.IntercomGroupGUID, btnNumber, btnType, 0, DataRowVersion.Original)) Then
                    deleteScript = True
                End If
                addScript = True
                If GuidHelper.IsGuidValueEmpty(GetButtonValue(View.ConfiguredSetButton.Fields.IntercomGroupMemberGUID, btnNumber, btnType, 0, DataRowVersion.Current)) Then
                    SetButtonValue(View.ConfiguredSetButton.Fields.IntercomGroupMemberGUID, Guid.NewGuid(), btnNumber, btnType, 0)
                End If
                If appear.Appearance = ButtonAppearance.AppearanceType.Empty Then
                    appear.Appearance = ButtonAppearance.AppearanceType.IntercomGroup
                End If
                ' The display text is set even when the appearance was already something other
                ' than Empty or IntercomGroup.
                appear.ButtonDisplay = GetButtonValueTranslated(View.ConfiguredSetButton.Fields.IntercomGroupGUID, btnNumber, btnType, 0, DataRowVersion.Current)
            End If
        End If


        If UseWopr Then
            Dim mem As New Schema.IntercomGroupMember
            If deleteScript Then
                ScriptParameters.AddScriptToCollection(mem.TableName, SwitchScriptTableAssoc.DataRowState.DELETED,
                    Me.GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), SetTypeForPort, btnNumber, btnType, mem.TableName, mem.Fn(Schema.IntercomGroupMember.Fields.IntercomGroupGUID), Nothing, True, Nothing)
            End If
            If addScript Then
                LoadInstallIntercomButtonScript(btnNumber, btnType)
            End If
        End If
        RaiseEvent ButtonTextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' ACD changes only touch the member GUID: an empty group clears it, and any non-empty group
    ''' gets a fresh Guid even if one already exists. No appearance change, script or event follows.
    ''' </summary>
    Protected Overridable Sub InternalAcdGroupChanged(ByVal btnNumber As Integer, ByVal btnType As SetTypeButton.ButtonType, ByVal value As Object)
        If GuidHelper.IsGuidValueEmpty(value) Then
            SetButtonValue(View.ConfiguredSetButton.Fields.AutomaticCallDistributionMemberGUID, DBNull.Value, btnNumber, btnType, 0)
        Else
            SetButtonValue(View.ConfiguredSetButton.Fields.AutomaticCallDistributionMemberGUID, Guid.NewGuid(), btnNumber, btnType, 0)
        End If
    End Sub

#End Region
#Region " Checking Required "

    ''' <summary>
    ''' Checks each viewable device field that exists in DeviceTbl and is required. Guid columns
    ''' fail on an empty GUID and other columns on DBNull. A failing field gets a row column error
    ''' and a message in lstError; every other field has its column error cleared.
    ''' </summary>
    Private Sub CheckRequiredFieldsForDevice(ByVal lstError As List(Of String))
        For Each clm As String In GetDevicePropertiesPaneViewableFields()
            If Not DeviceTbl.Columns.Contains(clm) Then Continue For
            Dim incorrectValue As Boolean = False
            If Properties.ColumnRequired(DeviceTbl.Columns(clm)) Then
                If DeviceTbl.Columns(clm).DataType Is GetType(Guid) Then
                    If GuidHelper.IsGuidValueEmpty(DeviceRow.Item(DeviceTbl.Columns(clm).ColumnName)) Then incorrectValue = True
                Else
                    If DeviceRow.Item(DeviceTbl.Columns(clm).ColumnName) Is DBNull.Value Then incorrectValue = True
                End If
            End If
            If incorrectValue Then
                ' For a caption such as "Extension", the row error reads "Extension is a required
                ' field" and the list gets the same text followed by " in the device properties".
                Dim msg As String = DeviceTbl.Columns(clm).Caption & " is a required field"
                DeviceRow.SetColumnError(DeviceTbl.Columns(clm), msg)
                msg += " in the device properties"
                lstError.Add(msg)
            Else
                DeviceRow.SetColumnError(DeviceTbl.Columns(clm), String.Empty)
            End If
        Next
    End Sub
#End Region

End Class
