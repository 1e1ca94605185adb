' Maintains the configured set's button rows: it adds number, CPU, intercom and feature buttons
' with shared default fields, deletes them through type-specific cleanup, and reacts to edits of
' button columns. Edits arrive through ButtonTbl_ColumnChanged. It routes group and number changes
' to their own handlers, queues switch script values, mirrors the primary button (PrimaryKey, type
' 0, channel 0) into the device row, and copies directory line property values to the other number
' buttons. The _syncingDirLineProperties flag is set only inside SyncDirectoryLineProperties, so
' DirectoryLineProperties edits arriving during that copy stop early. The add methods fill
' defaults before adding the row and then raise ButtonAdded, while DeleteButton removes feature
' rows before the button row itself.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Data.Switch
Imports Unique.CAIRS.Common.Schema.SetType
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.ConfigurableSetPort
Imports Unique.CAIRS.Common.Schema.ConfigurableSetDatablockEntry
Imports Unique.CAIRS.Common.Schema.SwitchScript
Imports Unique.CAIRS.Common.Schema.SwitchScriptParam
Imports Unique.CAIRS.Common.Schema.DirectoryListingNumber
Imports ZenleMex.UpdatableDataLayer
Imports Unique.Utilities
Imports UIC = Unique.Cairs
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton
Partial Public Class ConfiguredSetDevice
    Implements IDisposable

    ''' <summary>
    ''' Handles a column change on a button row. Detached rows are ignored because they are not in
    ''' the table. The key columns are excluded because the rest of the method locates the button by
    ''' those same values.
    ''' </summary>
    Private Sub ButtonTbl_ColumnChanged(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        If e.Row.RowState = DataRowState.Detached Then Exit Sub
        Dim excludedFields As New List(Of String)(New String() _
             {ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.ConfSetButtonType), _
              ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Channel), _
              ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number), _
              ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)})
        If excludedFields.Contains(e.Column.ColumnName) Then Exit Sub

        ' Number, type and channel read here form the button key that GetButton and the script and
        ' appearance helpers use to find this same button.
        Dim btnNumber As Integer = e.Row.Item(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Number))
        Dim btnType As SetTypeButton.ButtonType = e.Row.Item(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Type))
        Dim btnChannel As Integer = e.Row.Item(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Channel))
        Dim value = e.ProposedValue
        Dim colName = e.Column.ColumnName
        ' While SyncDirectoryLineProperties is copying a value to other buttons, any change to a
        ' DirectoryLineProperties column stops here. Such a change then causes no script entry,
        ' primary mirroring or further copying.
        If _syncingDirLineProperties AndAlso ConfSetButtonSchema.ViewFields(colName).TableName = "DirectoryLineProperties" Then
            Exit Sub
        End If

        Dim btn = GetButton(btnNumber, btnType, btnChannel)
        ' Clears any earlier error on this column before the handlers below run. For the primary
        ' button, the device row later receives e.Row's error for this column.
        btn.SetColumnError(colName, String.Empty)

        ' Number and group columns go to their own handlers with the button key; the group
        ' handlers also receive the proposed GUID.
        If colName = ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.NumberPlanListingGUID) Then
            InternalNumberChanged(btnNumber, btnType, btnChannel)
        ElseIf colName = ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.CallPickUpGroupGUID) Then
            InternalCallPickupGroupChanged(btnNumber, btnType, value)
        ElseIf colName = ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.IntercomGroupGUID) Then
            InternalIntercomGroupChanged(btnNumber, btnType, value)
        ElseIf colName = ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.AcdGroupGUID) Then
            InternalAcdGroupChanged(btnNumber, btnType, value)
        ElseIf colName = ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PickupNumber) Then
            ' A pickup number is written into the first script parameter whose RelatedCAIRSField
            ' names this column, and the method then returns. That skips script generation,
            ' primary mirroring and directory line copying; when no parameter matches, processing
            ' continues below.
            Dim scriptsSet = ScriptParameters.ScriptsAndParams
            Dim scriptParamTbl = scriptsSet.Tables("SwitchScriptParameter")

            If scriptParamTbl.Rows.Count > 0 Then
                For Each drParam As DataRow In scriptParamTbl.Rows
                    Dim relatedField = StringManip.ObjectToString(drParam("RelatedCAIRSField"))
                    If relatedField = colName Then
                        drParam("Value") = value
                        Exit Sub
                    End If
                Next
            End If
        End If
        ' Script generation needs a set type, and the FEATURES column is excluded both here and
        ' from the directory line step at the end.
        If colName <> FEATURES AndAlso SetType IsNot Nothing Then
            If Not _customScriptFields.Contains(colName) Then 'If the field triggers a script then create it and add all relevant CAIRS fields
                ' Columns from the SetMain table are not scripted from a button edit. Other
                ' columns queue a Modified script entry carrying the button's translated current
                ' value at channel 0.
                If ConfSetButtonSchema.ViewFields(colName).TableName <> "SetMain" Then
                    SetScriptFieldToValue(ConfSetButtonSchema.ViewFields(colName).TableName, colName, GetButtonValueTranslated(colName, btnNumber, btnType, 0, DataRowVersion.Current), btnNumber, btnType, False, False, False, SwitchScriptTableAssoc.DataRowState.Modified, "", True)
                End If
            End If
        End If
        'Make update
        If btnNumber = PrimaryKey AndAlso btnType = 0 AndAlso btnChannel = 0 Then 'Column of primary button needs mirroring to main tables
            ' GUID is left out, as in the device-to-button mirror: the button's GUID is not the set's.
            If colName <> "GUID" AndAlso DeviceTbl.Columns.Contains(colName) Then
                ' Mirrors the value into the device row. When old and new are both non-null, the
                ' new value is converted to the device column's type and written only if CompareTo
                ' reports a difference, so an unchanged 5 is not rewritten. A null new value
                ' clears a filled column, a non-null value fills a null column, and two nulls
                ' leave the column as is.
                If DeviceRow(colName) IsNot DBNull.Value Then
                    If value IsNot DBNull.Value Then
                        Dim newValue = ConversionHelp.GetTFromObject(value, DeviceTbl.Columns(colName).DataType)
                        Dim oldValue = CType(DeviceRow(colName), IComparable)
                        If oldValue.CompareTo(newValue) <> 0 Then
                            DeviceRow(colName) = newValue
                        End If
                    Else
                        DeviceRow(colName) = value
                    End If
                Else
                    If value IsNot DBNull.Value Then
                        DeviceRow(colName) = value
                    End If
                End If

                ' The device row takes whatever error the button row holds for this column, so
                ' validation state on the device follows its primary button.
                DeviceRow.SetColumnError(colName, e.Row.GetColumnError(colName))
            End If
        End If
        ' An edit to a DirectoryLineProperties column on one button is copied to the other number
        ' buttons using the proposed value.
        If (colName <> FEATURES) Then
            If ConfSetButtonSchema.ViewFields(colName).TableName = "DirectoryLineProperties" Then
                SyncDirectoryLineProperties(btnNumber, btnType, colName, e.ProposedValue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the lowest number of the virtual numbering set, or 0 when there is none
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLowestButtonNumber() As Integer
        ' 1000 acts as a sentinel, so a number of 1000 or more is never picked. Example: type 0
        ' buttons numbered 3 and 5 plus a type 2 button numbered 1 give 3; no type 0 button at all
        ' gives 0.
        Dim lowestNumber As Integer = 1000
        ' With a set type loaded, its virtual buttons are scanned; without one, the device's own
        ' button rows are used. Both loops skip deleted rows and buttons whose type is not 0.
        If SetType IsNot Nothing Then
            For Each vbtn As DataRow In SetType.Tables("SetTypeVirtualButton").Rows
                If vbtn.RowState = DataRowState.Deleted Then Continue For
                If CByte(vbtn(SetTypeVirtualButton.Fields.Button_Type.ToString)) <> 0 Then
                    Continue For
                ElseIf CInt(vbtn(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString)) < lowestNumber Then
                    lowestNumber = vbtn(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString)
                End If
            Next
        Else
            For Each drConfigSetBtn As DataRow In Buttons.Rows
                If drConfigSetBtn.RowState = DataRowState.Deleted Then Continue For
                If CByte(drConfigSetBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type))) <> 0 Then
                    'Number must be lowest overall, only a number on this device can be returned as a lowest number policy
                    Continue For
                Else
                    Dim btnNumber = CInt(drConfigSetBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number)))
                    If btnNumber < lowestNumber Then
                        lowestNumber = drConfigSetBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number))
                    End If
                End If
            Next

        End If
        Return If(lowestNumber = 1000, 0, lowestNumber)
    End Function

    ''' <summary>
    ''' Copies one directory line property value to each other button whose ConfSetButtonType is 0.
    ''' The Try/Finally clears the flag that silences ButtonTbl_ColumnChanged for these columns even
    ''' if a write throws.
    ''' </summary>
    Protected Overridable Sub SyncDirectoryLineProperties(btnNumber As Integer, btnType As SetTypeButton.ButtonType, colName As String, value As Object)
        _syncingDirLineProperties = True
        Try
            ' Fields listed by GetNumberButtonPropertiesPaneViewableFields are not copied at all.
            If Not GetNumberButtonPropertiesPaneViewableFields.Contains(colName) Then
                For Each dr As DataRow In Buttons.Rows
                    If dr.RowState = DataRowState.Deleted Then Continue For
                    If CInt(dr(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.ConfSetButtonType))) <> 0 Then Continue For
                    Dim drNumber = CInt(dr(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number)))
                    Dim drBtnType = CType(CByte(dr(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type))), SetTypeButton.ButtonType)
                    ' The source is matched by number and type only, so its rows on any channel
                    ' are skipped. Values are written to channel 0 of each other button.
                    If btnNumber = drNumber AndAlso btnType = drBtnType Then
                        Continue For
                    End If
                    SetButtonValue(colName, value, drNumber, drBtnType, 0)
                Next
            End If
        Finally
            _syncingDirLineProperties = False
        End Try

    End Sub

    ''' <summary>
    ''' Fills the fields every new button row shares. One new GUID is stored as SetButtonGUID, GUID
    ''' and AssociatedSetGroupButtonGuid, so all three hold the same value. The channel is always 0,
    ''' and ParentButtonType equals the position type.
    ''' </summary>
    Private Sub AddDefaultButtonFields(ByVal btnNumber As Integer, btnType As SetTypeButton.ButtonType, newBtn As DataRow)
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.SetButtonGUID)) = Guid.NewGuid
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.GUID)) = newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.SetButtonGUID))
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.AssociatedSetGroupButtonGuid)) = newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.SetButtonGUID))
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Channel)) = 0
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Number)) = btnNumber
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Type)) = btnType
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.SetGUID)) = SetGuid
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.Appearance_Type)) = "Single"
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.Appearance)) = 0
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.Blank)) = False
        newBtn(_confSetButton.Fn(ConfiguredSetButton.Fields.ParentButtonType)) = btnType
    End Sub

    ''' <summary>
    ''' Used to indicate (if returns true) when a number button should be installed in switch with a MASCR
    ''' Used in ADSI when the number is anything other than primary button
    ''' </summary>
    ''' <param name="btnNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function ShouldInstallNumberInSwitch(ByVal btnNumber As Integer) As Boolean
        ' The base implementation installs every number; overriding classes can return False for
        ' chosen buttons.
        Return True
    End Function

    ''' <summary>
    ''' Must run before the new row is added. The first button of an empty table gets one fresh GUID
    ''' for both its own and the set group's directory line properties. Every later button takes the
    ''' primary button's DirLinePropsGUID for both. Rows.Count includes deleted rows, so a table
    ''' holding only deleted rows takes the second path.
    ''' </summary>
    Protected Overridable Sub AddDirectoryLinePropertiesGuid(newBtn As DataRow)
        If Buttons.Rows.Count = 0 Then
            Dim dirProperitesGuid = Guid.NewGuid
            newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirLinePropsGUID)) = dirProperitesGuid
            newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.SetGroupPrimaryDirectoryLinePropertyGuid)) = dirProperitesGuid
        Else
            newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirLinePropsGUID)) = GetButtonValue(ConfiguredSetButton.Fields.DirLinePropsGUID, PrimaryKey, 0, 0, DataRowVersion.Current)
            newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.SetGroupPrimaryDirectoryLinePropertyGuid)) = GetButtonValue(ConfiguredSetButton.Fields.DirLinePropsGUID, PrimaryKey, 0, 0, DataRowVersion.Current)
        End If
    End Sub

    ''' <summary>
    ''' Adds a number button with a new directory line and returns its row. In a base set, an
    ''' existing row at the same number and type means no row is made and Nothing is returned. The
    ''' install script, appearance and ButtonAdded steps below still run in that case.
    ''' </summary>
    Public Overridable Function AddNumberButton(ByVal btnNumber As Integer, btnType As SetTypeButton.ButtonType) As DataRow
        Dim newRow As DataRow
        Dim existingNumberInSet As Boolean
        If _BaseSet Then 'Checking the set number in devices using set type (for ascii import)
            ' The filter compares Button_Type as a quoted byte string and Button_Number as a plain
            ' number, e.g. number 4 at type 1 gives "= 4 AND ... = '1'".
            Dim btnRows = Buttons.Select(_confSetButton.Fn(ConfiguredSetButton.Fields.Button_Number) & " = " & btnNumber.ToString & " AND " & _confSetButton.Fn(ConfiguredSetButton.Fields.Button_Type) & " = '" & CByte(btnType).ToString & "'")
            If btnRows.Count > 0 Then 'A number at the same button exists so leave for an import row counter
                existingNumberInSet = True
            End If
        End If
        If Not existingNumberInSet Then
            newRow = Buttons.NewRow
            newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.ConfSetButtonType)) = ConfiguredSetButton.ConfiguredSetButtonType.Number
            AddDefaultButtonFields(btnNumber, btnType, newRow)
            newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID)) = Guid.NewGuid
            AddDirectoryLinePropertiesGuid(newRow)
            ' A new line is published as the system's default publish option, as the primary number of a new set is.
            newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.Publishing)) = CType(Unique.Framework.SystemSetting.LoadStandard.GetString("Default_Publish_Option"), DirectoryLine.Publish_Options)
            ' A button other than the lowest-numbered one copies every DirectoryLineProperties
            ' view field from the primary button at type 0, channel 0. If no primary button is
            ' found, nothing is copied.
            If btnNumber <> GetLowestButtonNumber() Then 'Copy the directory line properties of the primary number

                Dim directoryLinePropertyFields = From f As DBField In _confSetButton.ViewFields Where f.TableName = "DirectoryLineProperties" Select f.NameInView
                Dim defaultNumber = GetButton(PrimaryKey, 0, 0)
                If defaultNumber IsNot Nothing Then
                    For Each fieldName In directoryLinePropertyFields
                        newRow(fieldName) = defaultNumber(fieldName)
                    Next
                End If
            End If

            Buttons.Rows.Add(newRow)

        End If
        ' When UseWopr is on, the install script is loaded even when an existing base set row was
        ' kept instead of a new one being added.
        If UseWopr Then
            LoadInstallButtonNumberScript(btnNumber, btnType, True)
        End If
        ' The appearance grid is updated only when a set type is loaded.
        If SetType IsNot Nothing Then
            GetButtonAppearance(btnNumber, btnType).Appearance = ButtonAppearance.AppearanceType.Number
        End If
        RaiseEvent ButtonAdded(Me, New ButtonChangedEventArgs(btnNumber, btnType, 0))
        Return newRow
    End Function


    ''' <summary>
    ''' Each CPU button gets a new call pickup group GUID of its own. Unlike number buttons, its
    ''' appearance is set whether or not a set type is loaded.
    ''' </summary>
    Public Overridable Sub AddCpuButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType)
        Dim newRow As DataRow
        newRow = Buttons.NewRow
        newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.ConfSetButtonType)) = ConfiguredSetButton.ConfiguredSetButtonType.CPU
        AddDefaultButtonFields(btnNumber, btnType, newRow)
        newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.CallPickUpGroupGUID)) = Guid.NewGuid
        Buttons.Rows.Add(newRow)
        GetButtonAppearance(btnNumber, btnType).Appearance = ButtonAppearance.AppearanceType.CpuGroup
        RaiseEvent ButtonAdded(Me, New ButtonChangedEventArgs(btnNumber, btnType, 0))
    End Sub

    ''' <summary>
    ''' Each intercom button gets a new intercom group GUID of its own, and its appearance is set
    ''' without checking for a set type.
    ''' </summary>
    Public Overridable Sub AddIntercomButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType)
        Dim newRow As DataRow
        newRow = Buttons.NewRow
        newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.ConfSetButtonType)) = ConfiguredSetButton.ConfiguredSetButtonType.Intercom
        AddDefaultButtonFields(btnNumber, btnType, newRow)
        newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.IntercomGroupGUID)) = Guid.NewGuid
        Buttons.Rows.Add(newRow)
        GetButtonAppearance(btnNumber, btnType).Appearance = ButtonAppearance.AppearanceType.IntercomGroup
        RaiseEvent ButtonAdded(Me, New ButtonChangedEventArgs(btnNumber, btnType, 0))
    End Sub

    ''' <summary>
    ''' Feature buttons carry only the shared defaults. Their features live in rows found by
    ''' SetButtonGUID, which DeleteButton removes.
    ''' </summary>
    Public Overridable Function AddFeatureButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType) As DataRow
        Dim newRow As DataRow
        newRow = Buttons.NewRow
        newRow(_confSetButton.Fn(ConfiguredSetButton.Fields.ConfSetButtonType)) = ConfiguredSetButton.ConfiguredSetButtonType.Feature
        AddDefaultButtonFields(btnNumber, btnType, newRow)

        Buttons.Rows.Add(newRow)
        GetButtonAppearance(btnNumber, btnType).Appearance = ButtonAppearance.AppearanceType.Feature
        RaiseEvent ButtonAdded(Me, New ButtonChangedEventArgs(btnNumber, btnType, 0))
        Return newRow
    End Function

    ''' <summary>
    ''' Runs only with UseWopr on and scripts not ignored. It queues a delete script for the
    ''' button's SetButtonFeatures, rebuilds the button's existing feature codes, and passes them
    ''' through the prompt form to DoLoadSwitchFeatureScripts.
    ''' </summary>
    Protected Overridable Sub DeleteFeatureButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer, Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All)
        If UseWopr Then
            If Not ignoreScripts = ActionProcessing.IgnoreScripts Then
                ScriptParameters.AddScriptToCollection("SetButtonFeatures", SwitchScriptTableAssoc.DataRowState.Deleted, GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), SetTypeForPort, btnNumber, btnType, "SpecializedSwitchFields", Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.TypeGuid.ToString, Nothing, False, Nothing)
                Dim existingFeatureCodeGuids = GetExistingFeatureCodeGuidsForButton(btnNumber, btnType, 0)
                ' The selection form is created only to read its feature grid; it is not shown
                ' here and is disposed once the matching rows are copied.
                Dim selectFrm As New FrmGenSelectFeature( _
                    Me.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current), _
                    UseWopr, _
                    Unique.DTO.Table.SwitchFeatureCode.FeatureCategory.TDC, _
                    SwitchType, _
                    existingFeatureCodeGuids,
                    Nothing, Nothing, True, Nothing, btnNumber, btnType)

                ' Clone copies the grid's columns without rows. Only rows whose GUID is among the
                ' button's existing feature codes are imported, and the inner Exit For imports
                ' each grid row at most once.
                Dim dt = DirectCast(selectFrm.FeatureSelector1.GridTable.Clone, DataTable)
                If existingFeatureCodeGuids IsNot Nothing Then
                    For Each dr As DataRow In selectFrm.FeatureSelector1.GridTable.Rows
                        For Each guidValue In existingFeatureCodeGuids
                            If CType(dr(SwitchFeaturesDetailed.Fields.GUID.ToString), Guid) = guidValue Then
                                dt.ImportRow(dr)
                                Exit For
                            End If
                        Next
                    Next
                End If
                selectFrm.Dispose()
                ' The rows are sorted by OrderNo and committed so they count as unchanged. Each
                ' row is then flagged True in the added DO_CODE column.
                If dt.Rows.Count > 0 Then
                    Dim dv As New DataView(dt)
                    dv.Sort = SwitchFeaturesDetailed.Fields.OrderNo.ToString
                    dt = dv.ToTable
                    dt.AcceptChanges()
                    dt.Columns.Add(Me.DO_CODE, GetType(Boolean))
                    For Each dr As DataRow In dt.Rows
                        dr(Me.DO_CODE) = True
                    Next
                    Dim selectFeatureFrm = CType(New FrmJuniorScriptPrompts(dt, True, Me, btnNumber, btnType), FrmJuniorScriptPrompts)
                    selectFeatureFrm.LoadForm()
                    ' The prompt dialog is shown only when a feature needs input; otherwise the
                    ' codes go straight to the feature table.
                    If selectFeatureFrm.HasFields Then
                        selectFeatureFrm.ShowDialog()
                    Else
                        selectFeatureFrm.AddCodesToFeatureTable()
                    End If
                    ' The feature string comes from the prompt form, so it is built before that
                    ' form is disposed.
                    DoLoadSwitchFeatureScripts(btnNumber, btnType, btnChannel, String.Empty, _
                                                      selectFeatureFrm.GetFeatureString(False, 0), True, False, True)
                    selectFeatureFrm.Dispose()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks if the number is the last appereance of the number and the number is not being deleted by the 
    ''' </summary>
    ''' <param name="btnNumber">the number button</param>
    ''' <param name="btnType">the position number</param>
    ''' <param name="btnChannel">the channel number</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overridable Function DeleteNumberButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer, Optional ByVal deletingEntireSet As Boolean = False) As Boolean

        ' A number button is removed only at the last appearance of its directory line; otherwise
        ' False is returned and the row stays. At the last appearance, the delete script is loaded
        ' when UseWopr is on, and True lets DeleteButton delete the row.
        If Not NumberAppearanceManager.IsLastAppearance(btnNumber, btnType, GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.DirectoryLineGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current), deletingEntireSet) Then
            Return False
        Else
            Dim btnRow = GetButton(btnNumber, btnType, btnChannel)
            Dim btnGuid = CType(btnRow("GUID"), Guid)
            If UseWopr Then
                LoadDeleteButtonScript(btnNumber, btnType)
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' CPU cleanup only clears the call pickup group GUID on channel 0; DeleteButton deletes the
    ''' row itself.
    ''' </summary>
    Protected Overridable Sub DeleteCpuButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer)
        SetButtonValue(ConfiguredSetButton.Fields.CallPickUpGroupGUID, DBNull.Value, btnNumber, btnType, 0)
    End Sub

    ''' <summary>
    ''' Intercom cleanup only clears the intercom group GUID on channel 0; DeleteButton deletes the
    ''' row itself.
    ''' </summary>
    Protected Overridable Sub DeleteIntercomButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer)
        SetButtonValue(ConfiguredSetButton.Fields.IntercomGroupGUID, DBNull.Value, btnNumber, btnType, 0)
    End Sub

    ''' <summary>
    ''' Checks all deleting all buttons with the passed in positionNumber
    ''' </summary>
    ''' <param name="btnNumber">button number</param>
    ''' <param name="btnType">position number</param>
    ''' <param name="btnChannel">channel number</param>
    ''' <param name="ignoreScripts">flags to show if deleting record script should be included or not when passing in this flag</param>
    ''' <param name="skipPrimaryCheck">flag will allow you to skip checking if deleting the primary button is actully suppose to delete all buttons when delete set configuration is submitted</param>
    ''' <param name="deletingEntireSet">flags that deletes the entire set instead of just a single button</param>
    ''' <returns></returns>
    ''' <remarks>Guids and GroupGuids code in here has similarities and should be combine</remarks>
    Public Overridable Function DeleteButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer, Optional ignoreScripts As ActionProcessing = ActionProcessing.All, Optional skipPrimaryCheck As Boolean = False, Optional deletingEntireSet As Boolean = False) As Boolean
        'determine if user is trying to delete the primary device
        If Not skipPrimaryCheck AndAlso btnNumber = PrimaryKey AndAlso btnType = 0 AndAlso btnChannel = 0 Then
            'ask user if they want to delete the entire object, yes delete entire after loading form
            RaiseEvent IndirectDeleteRequested(Me, EventArgs.Empty)
        Else
            'process as usual
            Dim buttonRow = GetButton(btnNumber, btnType, btnChannel)
            ' These two steps run before the null check, so temporary features and invalid scripts
            ' at this position are cleared even when no button row is found.
            RemoveTempFeaturesFromButtons(btnNumber, btnType)
            ScriptParameters.RemoveInvalidScripts(btnNumber, btnType)
            If buttonRow Is Nothing Then
                Return False
            End If

            'If New rate data hasn't been saved and delete button is pressed, that row will be
            'detached from the table and GetbuttonValue function
            'which uses passed in row will have null row so needs to check here for new rate
            'and that is the reason for having two different if blocks.
            'check if row is added
            If buttonRow.RowState = DataRowState.Added Then
                UndoNewButton(buttonRow)
            Else
                ' Saved rows go through type-specific cleanup first. A number button that is not
                ' its line's last appearance ends the whole delete with False.
                Select Case CType(GetButtonValue(ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current), ConfiguredSetButton.ConfiguredSetButtonType)
                    Case ConfiguredSetButton.ConfiguredSetButtonType.Number
                        If Not DeleteNumberButton(btnNumber, btnType, btnChannel, deletingEntireSet) Then
                            Return False
                        End If
                    Case ConfiguredSetButton.ConfiguredSetButtonType.Feature
                        'This is feature cleanup
                        DeleteFeatureButton(btnNumber, btnType, btnChannel, ignoreScripts)

                    Case ConfiguredSetButton.ConfiguredSetButtonType.CPU
                        DeleteCpuButton(btnNumber, btnType, btnChannel)
                    Case ConfiguredSetButton.ConfiguredSetButtonType.Intercom
                        DeleteIntercomButton(btnNumber, btnType, btnChannel)
                End Select
                ' IgnoreRecord skips the BeforeButtonDeleted event, the row deletions and the
                ' appearance reset, leaving only the type cleanup above.
                If Not ignoreScripts = ActionProcessing.IgnoreRecord Then
                    RaiseEvent BeforeButtonDeleted(Me, New ButtonChangedEventArgs(btnNumber, btnType, btnChannel))
                End If
                If Not ignoreScripts = ActionProcessing.IgnoreRecord Then
                    ' Feature rows are found through the button's SetButtonGUID, so they are
                    ' deleted while the button row can still be read. The button is then looked up
                    ' again and deleted only if it is still found.
                    Dim btnFeatures = GetFeaturesForButton(GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.SetButtonGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current))
                    For Each dr As DataRow In btnFeatures
                        dr.Delete()
                    Next
                    If GetButton(btnNumber, btnType, btnChannel) IsNot Nothing Then
                        GetButton(btnNumber, btnType, btnChannel).Delete()
                    End If
                End If
            End If
            ' The appearance slot is emptied for rows that were added since the last save and for
            ' saved rows alike.
            If Not ignoreScripts = ActionProcessing.IgnoreRecord Then
                Dim buttonAppearance = GetButtonAppearance(btnNumber, btnType)
                If buttonAppearance IsNot Nothing Then
                    buttonAppearance.Appearance = ButtonAppearance.AppearanceType.Empty
                    buttonAppearance.ButtonDisplay = String.Empty
                End If
            End If
        End If
        ' True is also returned when the primary button only raised IndirectDeleteRequested and
        ' nothing was deleted here.
        Return True
    End Function

    ''' <summary>
    ''' Completion callback for the asynchronous comparison of assigned and virtual buttons. It
    ''' lowers the count of running async processes by one and shows any ErrorMsg in the model state
    ''' as a critical error.
    ''' </summary>
    Private Sub CompareAssignedButtonsToVirtualButtonsCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        Dim strErrorMsg As String

        UpdateAsyncProcessesRunning(-1)
        strErrorMsg = e.GetValueFromHash(Of String)("ErrorMsg")
        If Not String.IsNullOrEmpty(strErrorMsg) Then
            DisplayMessage.Show(strErrorMsg, "Critical Error Detected", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
