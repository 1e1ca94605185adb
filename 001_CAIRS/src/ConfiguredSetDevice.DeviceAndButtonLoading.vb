' Loads a configured set's device record and its buttons through asynchronous model-state
' requests, then keeps the device row, the button table and dependent data in step as columns
' change. LoadDevice sends a select or insert-begin request, and LoadDeviceCompleted takes the
' returned DataSet, picks or creates the device row and hooks column-change handling. It then
' calls LoadButtons before loading the set type and template. LoadButtonsCompleted wires up the
' button table, seeds the primary number button for new or base sets, and only then runs a
' set-template load that was waiting for the buttons. Each async request raises the
' running-process count by one, and its completion lowers it again.
Imports Microsoft.SqlServer.MessageBox
Imports System.ComponentModel

Imports Unique.CoreBase.Log
Imports Unique.Utilities
Imports System.Reflection.MemberInfo
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.CAIRS.Public.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.DAO
Imports UICommon.ManageConfiguredSets
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

Partial Public Class ConfiguredSetDevice
    Implements IDisposable

    Private Sub LoadDeviceCompleted(sender As Object, e As ModelState)
        Try
            ' The setting is read again on every device load, with False passed as the default.
            clearButtonsWhenChangingSetType = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.GetBool("Clear Buttons when Changing SetType", False)
            Dim featuresColumn As DataColumn
            ' On a load error the failure is reported and the matching UpdateAsyncProcessesRunning(-1)
            ' runs before DeviceLoadFailed is raised (its handler may close the window); nothing else runs.
            If e.Exception IsNot Nothing Then
                DisplayMessage.ShowErrorForm(Nothing, e.Exception, ExceptionMessageBoxSymbol.Error, "")
                UpdateAsyncProcessesRunning(-1)
                RaiseEvent DeviceLoadFailed(Me, EventArgs.Empty)
                Return
            End If
            ' This decrement balances the increment LoadDevice made after it sent the request.
            WinController.ShowUserLockMessageIfNeeded(e)
            UpdateAsyncProcessesRunning(-1)
            ' SetRecord is replaced with the device request's DataSet; LoadButtonsCompleted later
            ' replaces it again with the button request's DataSet.
            SetRecord = e.HashTable("DataSet")
            UseWopr = DirectCast(e.HashTable("UseWopr"), Boolean)
            AssignmentGuid = GuidHelper.ObjectToGuid(e.HashTable("AssignmentGUID"))
            If e.HashTable.ContainsKey("SwitchType") Then _switchType = e.HashTable("SwitchType")
            DeviceModelState = e
            DeviceTbl = SetRecord.Tables(_confSetDevice.ViewName)
            ' An empty result, as an insert-begin for a new set can return, gets a fresh row, so
            ' DeviceRow is set from here on.
            If DeviceTbl.Rows.Count > 0 Then
                DeviceRow = DeviceTbl.Rows(0)
            Else
                DeviceRow = DeviceTbl.NewRow()
                DeviceTbl.Rows.Add(_DeviceRow)
            End If
            ' The features column is added to the newly returned table; if a column with that name
            ' were already present, Add would throw.
            featuresColumn = New DataColumn(FEATURES, GetType(String))
            featuresColumn.ReadOnly = True
            DeviceTbl.Columns.Add(featuresColumn)
            ' The handler is attached after the row exists, so the GUID write further down already
            ' runs through DeviceTbl_ColumnChanged.
            AddHandler DeviceTbl.ColumnChanged, AddressOf DeviceTbl_ColumnChanged
            RaiseEvent DeviceLoaded(Me, EventArgs.Empty)
            ' This must run while SetGuid is still empty for a new set, so LoadButtons picks the
            ' insert-begin request; the new GUID is assigned just below.
            LoadButtons(SetGuid)
            If SetGuid = Guid.Empty Then
                SetGuid = NewSetGuid
                SetDeviceValue(View.ConfiguredSetDevice.Fields.GUID, SetGuid, False)
                SelectedAppearance = New ButtonAppearance(ButtonAppearance.AppearanceType.Number, 0, 0, Guid.Empty, Guid.Empty, SetTypeButton.ButtonType.Standard, 0)
            End If
            ' A device that already has a set type loads it; otherwise SetTypeLoaded is raised
            ' straight away so listeners can continue, except for speed dial groups.
            If Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current)) Then
                LoadSetType(True)
            ElseIf ConfigurationType <> SetManagementDerived.ConfigurationType.SpeedDialGroup Then
                RaiseEvent SetTypeLoaded(Me, EventArgs.Empty)
            End If
            If Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(View.ConfiguredSetDevice.Fields.SetTemplateGUID, DataRowVersion.Current)) Then LoadSetTemplate(True)
            CreateSpecializedSwitchFieldTable()
            _numberAppManager = New NumberAppearanceManager(Me)
            RefreshTempFeaturesOnSet()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Derived classes can override this hook to add entries to the request before it is sent.
    ''' </summary>
    Protected Overridable Sub LoadDeviceModelStateBeforeRun(ms As ModelState)
    End Sub

    Protected Overridable Sub LoadDevice(switchGuid As Guid)
        Dim deviceModel As ModelState
        ' An empty SetGuid means a new set, so an insert-begin request is built; an existing set
        ' is selected by its GUID.
        If SetGuid = Guid.Empty Then
            deviceModel = New ModelState("ConfiguredSetDevice.INSERT.BEGIN")
        Else
            deviceModel = New ModelState("ConfiguredSetDevice.SELECT")
            deviceModel.HashTable.Add("GUID", SetGuid)
        End If
        deviceModel.HashTable.Add("Ambiguous_GUID", switchGuid)
        deviceModel.SecurityActionKey = "SetManagement.SELECT"
        LoadDeviceModelStateBeforeRun(deviceModel)
        WinController.TransferControlAsync(deviceModel, AddressOf LoadDeviceCompleted)
        ' The count is raised after the request is sent; LoadDeviceCompleted lowers it on both the
        ' success path and the error path.
        UpdateAsyncProcessesRunning(1)
    End Sub

    Protected Overridable Sub SetScriptValueFromDevice(colName As String)
        ' A device value is copied into the script only once a set type is loaded, only for fields
        ' stored in SetMain, and only for fields not listed as custom script fields.
        If SetType IsNot Nothing AndAlso Not _customScriptFields.Contains(colName) AndAlso _confSetDevice.ViewFields(colName).TableName = "SetMain" Then
            SetScriptFieldToValue("SetMain", colName, GetDeviceValueTranslated(colName, DataRowVersion.Current), PrimaryKey, SetTypeButton.ButtonType.Standard, True, False, False, SwitchScriptTableAssoc.DataRowState.Modified, "", True)
        End If
    End Sub

    ''' <summary>
    ''' Reacts to each device column change by loading dependent data, rejecting a locked change, or
    ''' mirroring the value into the script and the primary button row.
    ''' </summary>
    Protected Overridable Sub DeviceTbl_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)
        Dim newValue As Object = e.ProposedValue
        Dim colName As String = e.Column.ColumnName
        ' Clears any earlier error on the column; that error state is later copied to the primary
        ' button.
        DeviceRow.SetColumnError(colName, String.Empty)
        If colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.GUID, False) Then
            SetGuid = newValue
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SiteGUID, False) Then
            RaiseEvent SiteChanged(sender, EventArgs.Empty)
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SwitchGUID, False) Then
            ' A null or empty switch sets the type to Unknown without a request; any other switch
            ' is looked up asynchronously, and the changing flag is set first.
            If newValue Is DBNull.Value OrElse DirectCast(newValue, Guid) = Guid.Empty Then
                SwitchType = Unique.DTO.Table.Switch.SwitchType.Unknown
            Else
                _switchTypeChanging = True
                Dim switchModel As New ModelState("Switch.LIST.GetMySwitchType")
                switchModel.HashTable.Add("GUID", newValue)
                switchModel.SecurityActionKey = "SetManagement.SELECT"
                WinController.TransferControlAsync(switchModel, AddressOf SwitchTypeLoaded)
                UpdateAsyncProcessesRunning(1)
            End If
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SetTypeGUID, False) Then
            ' When the user changes the set type directly, any selected template is cleared. When
            ' a template change drives the set type, the flag stops the template from being
            ' cleared.
            If Not _changingSetTypeAsResultOfSetTemplateChange Then
                If Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(View.ConfiguredSetDevice.Fields.SetTemplateGUID, DataRowVersion.Current)) Then
                    SetDeviceValue(_confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SetTemplateGUID, False), Guid.Empty)
                End If
            End If
            LoadSetType(False)
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, False) Then
            LoadFeatureKeyMap(False)
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SetTemplateGUID, False) Then
            LoadSetTemplate(False)
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.PortGUID, False) Then
            InternalPortChanged()
            RaiseEvent PortChanged(sender, EventArgs.Empty)
        ElseIf colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.Primary_Number_Button, False) Then
            ' Writing the old value back below raises this handler again. The flag makes that
            ' nested call accept the value once and reset itself, instead of rejecting it again.
            If SetType_PrimaryNumberButtonChanged Then
                SetType_PrimaryNumberButtonChanged = False
            Else
                If Not GuidHelper.IsGuidValueEmpty(e.Row(SetMain.Fields.SetType.ToString())) Then
                    e.ProposedValue = e.Row(e.Column)
                    ' During an edit the Current version holds the value from before the edit;
                    ' otherwise the Original version does. If neither version exists, nothing is
                    ' reverted but the message is still shown.
                    Dim previousVersion As DataRowVersion = If(e.Row.HasVersion(DataRowVersion.Proposed), DataRowVersion.Current, DataRowVersion.Original)
                    If e.Row.HasVersion(previousVersion) Then
                        SetType_PrimaryNumberButtonChanged = True
                        e.Row(e.Column) = e.Row(e.Column, previousVersion)
                    End If
                    DisplayMessage.ShowMessage("Cannot change the primary number button once the set type has been selected.", MsgBoxStyle.Exclamation, Nothing)
                    ' Returning here skips the script update and the copy to the button row for
                    ' the rejected value.
                    Return
                End If
            End If
        End If

        ' A change of site or switch re-checks every number and reloads the port when one is set.
        If colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SiteGUID, False) OrElse colName = _confSetDevice.Fn(View.ConfiguredSetDevice.Fields.SwitchGUID, False) Then
            CheckAllNumbersForSiteAndSwitch()
            If Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current)) Then
                LoadPortFromDatabase(GetDeviceValueTranslated(View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current))
            End If
        End If

        If Not _isNewSpeedDial Then SetScriptValueFromDevice(colName)

        ' GUID is excluded because each button row keeps its own GUID; every other column shared
        ' with the button table is mirrored into the primary number button.
        If Buttons IsNot Nothing AndAlso colName <> "GUID" AndAlso Buttons.Columns.Contains(colName) Then
            Dim primaryButton As DataRow = GetButton(PrimaryKey, SetTypeButton.ButtonType.Standard, 0)
            If primaryButton IsNot Nothing Then
                ' A null cell is filled only with a non-null value. A filled cell is written only
                ' when the converted value differs; for example, a new value "5" for an Int32 cell
                ' holding 5 compares equal, so no write happens.
                If primaryButton(colName) Is DBNull.Value Then
                    If newValue IsNot DBNull.Value Then primaryButton(colName) = newValue
                Else
                    If newValue IsNot DBNull.Value Then
                        Dim convertedValue As Object = ConversionHelp.GetTFromObject(newValue, Buttons.Columns(colName).DataType)
                        Dim currentValue As IComparable = primaryButton(colName)
                        If currentValue.CompareTo(convertedValue) <> 0 Then primaryButton(colName) = convertedValue
                    Else
                        primaryButton(colName) = newValue
                    End If
                End If
                primaryButton.SetColumnError(colName, DeviceRow.GetColumnError(colName))
            End If
        End If
    End Sub

#Region "Events"

    ''' <summary>
    ''' Handlers are kept in a collection and invoked one by one in its iteration order when the
    ''' event is raised.
    ''' </summary>
    Public Custom Event ButtonTextChanged As EventHandler
        AddHandler(ByVal value As EventHandler)
            _buttonTextChangedHandles.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _buttonTextChangedHandles.Remove(value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim r As EventHandler
            For Each r In _buttonTextChangedHandles
                r.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event
    Protected Sub RaiseButtonTextChanged(s As Object, e As EventArgs)
        RaiseEvent ButtonTextChanged(s, e)
    End Sub

    ''' <summary>
    ''' Same handler-collection pattern as ButtonTextChanged, for ButtonChangedHandler delegates.
    ''' </summary>
    Public Custom Event ButtonAdded As ButtonChangedHandler
        AddHandler(ByVal value As ButtonChangedHandler)
            _buttonAddedHandles.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As ButtonChangedHandler)
            _buttonAddedHandles.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ButtonChangedEventArgs)
            Dim r As ButtonChangedHandler
            For Each r In _buttonAddedHandles
                r.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event


    Public Custom Event BeforeButtonDeleted As ButtonChangedHandler
        AddHandler(ByVal value As ButtonChangedHandler)
            _buttonDeletedHandles.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As ButtonChangedHandler)
            _buttonDeletedHandles.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ButtonChangedEventArgs)
            Dim r As ButtonChangedHandler
            For Each r In _buttonDeletedHandles
                r.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event


    Public ReadOnly Property ConfSetButtonSchema As View.ConfiguredSetButton
        Get
            Return _confSetButton
        End Get
    End Property

    ''' <summary>
    ''' Holds only one handler: adding replaces the previous one, and removing clears it whichever
    ''' handler is passed. Raising does nothing while none is set.
    ''' </summary>
    Public Custom Event ButtonDeletedInternally As ButtonChangedHandler
        AddHandler(ByVal value As ButtonChangedHandler)
            _buttonDeletedInterally = value
        End AddHandler
        RemoveHandler(ByVal value As ButtonChangedHandler)
            _buttonDeletedInterally = Nothing
        End RemoveHandler
        RaiseEvent(s As Object, e As ButtonChangedEventArgs)
            If _buttonDeletedInterally IsNot Nothing Then
                _buttonDeletedInterally.Invoke(s, e)
            End If
        End RaiseEvent
    End Event
#End Region

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Property Buttons As DataTable
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Property ButtonModelState As ModelState
    ''' <summary>
    ''' GetButton uses this as its guard and returns Nothing before querying when it is False.
    ''' </summary>
    Public Function HasButtonsLoaded() As Boolean
        Return Unique.Utilities.ADOMod.IsDataTableWithRows(Buttons)
    End Function
    ''' <summary>
    ''' Defaults to channel 1, while the other button lookups default to channel 0.
    ''' </summary>
    Public Function GetButtonConfiguredType(btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 1) As View.ConfiguredSetButton
        Return GetButtonValue(View.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel)
    End Function
    ''' <summary>
    ''' Returns the first row whose number, type and channel all match. For example, GetButton(1,
    ''' Standard) finds only channel 0 rows; a null cell in any of these fields makes CInt throw.
    ''' </summary>
    Public Function GetButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0) As DataRow
        If Not HasButtonsLoaded() Then Return Nothing

        ' Stored fields are read as numbers and compared with the numeric arguments.
        Dim savedRows = From btn In Buttons.Select()
                        Where CInt(btn(_confSetButton.Fn(View.ConfiguredSetButton.Fields.Button_Number))) = btnNumber _
                            AndAlso CInt(btn(_confSetButton.Fn(View.ConfiguredSetButton.Fields.Button_Type))) = btnType _
                            AndAlso CInt(btn(_confSetButton.Fn(View.ConfiguredSetButton.Fields.Button_Channel))) = btnChannel
                        Select btn

        Return If(savedRows.Count > 0, savedRows.First, Nothing)
    End Function

    Public Function HasButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer) As Boolean
        Return GetButton(btnNumber, btnType, btnChannel) IsNot Nothing
    End Function

    ''' <summary>
    ''' For Current, a row that is mid-edit returns its Proposed value, so edits still in progress
    ''' are visible. Otherwise the requested version is read if the row has it, and DBNull is
    ''' returned if not. A missing button returns Nothing.
    ''' </summary>
    Public Function GetButtonValue(fld As View.ConfiguredSetButton.Fields, btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As Object
        Dim row As DataRow = GetButton(btnNumber, btnType, btnChannel)
        If row Is Nothing Then Return Nothing

        Dim value As Object = DBNull.Value
        If rowVersion = DataRowVersion.Current AndAlso row.HasVersion(DataRowVersion.Proposed) Then
            value = row(fld.ToString, DataRowVersion.Proposed)
        Else
            If row.HasVersion(rowVersion) Then value = row(fld.ToString, rowVersion)
        End If
        Return value
    End Function

    ''' <summary>
    ''' Any cast failure returns the default of T. For example, a DBNull value requested as Integer
    ''' gives 0.
    ''' </summary>
    Public Function GetButtonValue(Of T)(fld As View.ConfiguredSetButton.Fields, btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0 _
                                         , Optional rowVersion As DataRowVersion = DataRowVersion.Current) As T
        Dim value As T
        Try
            value = DirectCast(GetButtonValue(fld, btnNumber, btnType, btnChannel, rowVersion), T)
        Catch ex As Exception
            Return Nothing
        End Try

        Return value
    End Function


    ''' <summary>
    ''' Looks up a drop-down table named after the field and returns the display text for the stored
    ''' key. Guid and String keys are quoted in the filter, numbers are not: a value of 3 gives
    ''' "ValueKEY=3".
    ''' </summary>
    Public Function GetButtonValueTranslated(fldName As String, btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As String
        Dim row As DataRow = GetButton(btnNumber, btnType, btnChannel)
        If row Is Nothing Then Return String.Empty

        Dim value As Object
        If rowVersion = DataRowVersion.Current AndAlso row.HasVersion(DataRowVersion.Proposed) Then
            value = row(fldName, DataRowVersion.Proposed)
        Else
            If row.HasVersion(rowVersion) Then value = row(fldName, rowVersion)
        End If

        ' A missing button, a missing row version or a null value all give an empty string.
        If value Is Nothing OrElse value Is DBNull.Value Then Return String.Empty

        Dim tableName As String = Displays.DropDownTableName(fldName)
        If SetRecord.Tables.Contains(tableName) Then
            Dim dt As DataTable = SetRecord.Tables(tableName)
            Dim foundRow() As DataRow = dt.Select(String.Format("{0}={1}", _
                                                                  "ValueKEY", _
                                                                  If(TypeOf value Is Guid OrElse TypeOf value Is String, String.Format("'{0}'", value), value)))
            If foundRow.Length > 0 Then
                Return foundRow(0)( _
                    "DataVALUE").ToString

            Else
                ' An unmatched empty Guid shows as blank; any other unmatched value shows its own
                ' text.
                If TypeOf value Is Guid AndAlso GuidHelper.IsGuidValueEmpty(value) Then
                    Return String.Empty
                Else
                    Return value.ToString
                End If
            End If
        Else
            Return value.ToString
        End If


    End Function

    Public Function GetButtonValueTranslated(fld As View.ConfiguredSetButton.Fields, btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0,
                                             Optional ByVal rowVersion As DataRowVersion = DataRowVersion.Current) As String
        Return GetButtonValueTranslated(fld.ToString, btnNumber, btnType, btnChannel, rowVersion)
    End Function

    Public Sub SetButtonValue(fld As View.ConfiguredSetButton.Fields, value As Object, btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0)
        SetButtonValue(fld.ToString, value, btnNumber, btnType, btnChannel)
    End Sub

    ''' <summary>
    ''' The button must exist; when GetButton returns Nothing, the assignment throws.
    ''' </summary>
    Public Sub SetButtonValue(fldName As String, value As Object, btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional btnChannel As Integer = 0)
        Dim row As DataRow = GetButton(btnNumber, btnType, btnChannel)
        row(fldName) = value
    End Sub

    ''' <summary>
    ''' Unlike LoadDeviceCompleted, this handler does not check e.Exception before using the result.
    ''' </summary>
    Private Sub LoadButtonsCompleted(sender As Object, e As ModelState)
        Try
            UpdateAsyncProcessesRunning(-1)
            SetRecord = e.HashTable("DataSet")

            Me.ButtonModelState = e
            ' The refreshed SetRecord is stored back into the button model state's hashtable.
            Me.ButtonModelState.HashTable("DataSet") = Me.SetRecord

            Dim FeaturesColumn = New DataColumn(FEATURES, GetType(String))
            FeaturesColumn.ReadOnly = True
            ' The features column is added and captioned before the table is exposed through
            ' Buttons.
            SetRecord.Tables(_confSetButton.ViewName).Columns.Add(FeaturesColumn)
            SetFeatureCaption()
            Me.Buttons = SetRecord.Tables(_confSetButton.ViewName)

            Me.Buttons.Columns(Me.ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.Button_Type, False)).ReadOnly = True

            If Me.StandardGroups.Count > 0 Then LoadVirtualAppearances()

            LoadFeaturesOnLoad(True)


            ' The change and new-row handlers are attached only after the loading steps above, so
            ' those steps run without them.
            AddHandler Me.Buttons.ColumnChanged, AddressOf ButtonTbl_ColumnChanged
            AddHandler Me.Buttons.TableNewRow, AddressOf ButtonTbl_NewRowAdded

            If Not _BaseSet Then
                CompareAssignedButtonsToVirtualButtons()
            End If

            ' A value of -1 marks the primary key as unset, so the lowest button number becomes
            ' the primary key.
            If _primaryKey = -1 Then
                _primaryKey = GetLowestButtonNumber()
            End If

            ' A new set starts with its primary number button, which the values below fill in (a set
            ' type chosen later renumbers it to its lowest button).
            If _isNew AndAlso GetButton(Me.PrimaryKey, SetTypeButton.ButtonType.Standard) Is Nothing Then AddNumberButton(Me.PrimaryKey, SetTypeButton.ButtonType.Standard)

            RaiseEvent ButtonsLoaded(Me, EventArgs.Empty)
            ' For a base set, the first row is renumbered to the primary key so the primary-button
            ' lookups below can find it.
            If _BaseSet Then
                Me.Buttons.Rows(0)( _
                                _confSetButton.Fn(View.ConfiguredSetButton.Fields.Button_Number, False)) = Me.PrimaryKey
            End If

            ' New and base sets get fresh GUIDs. Applications is set to the new ApplicationsGUID,
            ' the button text to DefaultApplications, and Publishing to the default from the
            ' system settings.
            If _isNew OrElse _BaseSet Then

                SetButtonValue(View.ConfiguredSetButton.Fields.GUID, Guid.NewGuid(), Me.PrimaryKey, SetTypeButton.ButtonType.Standard)
                SetButtonValue(View.ConfiguredSetButton.Fields.ApplicationsGUID, Guid.NewGuid(), Me.PrimaryKey, SetTypeButton.ButtonType.Standard)
                SetButtonValue(View.ConfiguredSetButton.Fields.Applications, GetButtonValue(View.ConfiguredSetButton.Fields.ApplicationsGUID, Me.PrimaryKey, SetTypeButton.ButtonType.Standard), Me.PrimaryKey, SetTypeButton.ButtonType.Standard)
                SetButtonValue(View.ConfiguredSetButton.Fields.ButtonText, GetButtonValue(View.ConfiguredSetButton.Fields.DefaultApplications, Me.PrimaryKey, SetTypeButton.ButtonType.Standard), Me.PrimaryKey, SetTypeButton.ButtonType.Standard)
                Dim defaultPublishOption As _
                    DirectoryLine.Publish_Options = Unique.Framework.SystemSetting.LoadStandard.GetString("Default_Publish_Option")
                SetButtonValue(View.ConfiguredSetButton.Fields.Publishing, defaultPublishOption, Me.PrimaryKey, SetTypeButton.ButtonType.Standard)


            Else

                ' An existing set copies its switch button and current port into the specialized
                ' switch fields.
                SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.Button, GetButtonValueTranslated(View.ConfiguredSetButton.Fields.SwitchButton, Me.PrimaryKey, SetTypeButton.ButtonType.Standard))
                SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.CurrentPort, GetDeviceValueTranslated(View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current))

            End If
            ' A template load that finished before the buttons existed is replayed here. The
            ' pending model is cleared first so it runs only once.
            Dim ms As ModelState = m_modelPendingLoadSetTemplate
            If ms IsNot Nothing Then
                m_modelPendingLoadSetTemplate = Nothing
                LoadSetTemplateCompleted(ms)
            End If

        Catch ex As Exception

            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Protected Sub LoadButtons(switchGuid As Guid)
        Dim buttonModel As ModelState
        If Me.SetGuid = Guid.Empty Then ''creating a new set.
            buttonModel = New ModelState("ConfiguredSetButton.INSERT.BEGIN")
        Else 'displaying an existing set
            buttonModel = New ModelState("ConfiguredSetButton.SELECT")
            buttonModel.HashTable.Add("GUID", Me.SetGuid)
            buttonModel.HashTable.Add("Ambiguous_GUID", switchGuid)
            If Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current)) Then
                buttonModel.HashTable.Add("SetTypeGuid", GetDeviceValue(View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current))
            End If
            ' For the base-set view, a synchronous probe is made first. When it finds no saved
            ' buttons, the set is marked as a base set and an insert-begin request replaces the
            ' select.
            If _LoadedFromConfiguredBaseSetView Then
                WinController.TransferControl(buttonModel)
                Dim confSetButtonTable As DataTable = buttonModel.HashTable("DataTable")

                If confSetButtonTable.Rows.Count = 0 Then
                    _BaseSet = True
                    buttonModel = New ModelState("ConfiguredSetButton.INSERT.BEGIN")
                End If
            End If
        End If

        ' Whichever request was chosen is sent asynchronously; LoadButtonsCompleted lowers the
        ' count this raises.
        buttonModel.SecurityActionKey = "SetManagement.SELECT"
        WinController.TransferControlAsync(buttonModel, AddressOf LoadButtonsCompleted)
        UpdateAsyncProcessesRunning(1)

    End Sub

    ''' <summary>
    ''' Each new button row is stamped with the current SetGuid.
    ''' </summary>
    Private Sub ButtonTbl_NewRowAdded(s As Object, e As DataTableNewRowEventArgs)
        e.Row( _
            ConfSetButtonSchema.Fn(View.ConfiguredSetButton.Fields.SetGUID, False)) = SetGuid
    End Sub

End Class
