' Validates, saves and deletes a configured set whose device row and button rows live in the
' SetRecord DataSet, and tracks async work that both Save and Delete wait on. HasErrors clears old
' row errors, then marks missing required fields on the device and on each live button. Save turns
' empty Guids into DBNull, sends an INSERT or UPDATE through WinController, then swaps in the
' returned DataSet and moves the table event handlers onto it. Delete checks that no number
' appearance would be lost, can run a script pass whose handler may cancel, then deletes the
' secondary buttons and the primary button and sends a DELETE.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports Unique.CAIRS.Common.Schema.View
Imports Newtonsoft.Json
Imports Infragistics.Win.UltraWinDataSource
Imports System.Runtime.InteropServices
Imports System.Timers
Imports Infragistics.Win.UltraWinGrid
Imports System.Linq
Imports System.ComponentModel
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinTree
Imports Unique.CAIRS.Common.Schema.WopSchema
Imports System.Collections.Specialized
Imports System.Threading
Imports C = Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice
Imports Switch = Unique.DTO.Table.Switch

Partial Public Class ConfiguredSetDevice

#Region "Properties"

    ''' <summary>
    ''' Fills lstError with one message per missing required value on live buttons and records the
    ''' same text as a column error on the row. A value is missing when a Guid column holds an empty
    ''' Guid, or when any other column converts to an empty string. A column that passes has its
    ''' error cleared, so a field fixed since the last check stops showing an error.
    ''' </summary>
    Private Sub CheckRequiredFieldsForButtons(ByVal lstError As List(Of String))

        ' Rows marked Deleted are skipped because reading their current values would throw.
        For Each btn In Buttons.Select.Where(Function(b) b.RowState <> DataRowState.Deleted).Select(Function(b) b)

            Dim lstCheckRequired As List(Of String) = Nothing
            ' Only CPU, Intercom and Number buttons get a field list, and that list is their
            ' viewable properties-pane fields; a viewable field is checked only if
            ' Properties.ColumnRequired marks it required.
            Dim buttonTypeNum = CType(btn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.ConfSetButtonType)), ConfiguredSetButton.ConfiguredSetButtonType)

            If buttonTypeNum = ConfiguredSetButton.ConfiguredSetButtonType.CPU Then
                lstCheckRequired = GetCpuButtonPropertiesPaneViewableFields()
            ElseIf buttonTypeNum = ConfiguredSetButton.ConfiguredSetButtonType.Intercom Then
                lstCheckRequired = GetIntercomButtonPropertiesPaneViewableFields()
            ElseIf buttonTypeNum = ConfiguredSetButton.ConfiguredSetButtonType.Number Then
                lstCheckRequired = GetNumberButtonPropertiesPaneViewableFields()
            End If
            If lstCheckRequired Is Nothing Then      'Other button types have no required fields to check
                Continue For
            Else


                For Each strColumnName As String In lstCheckRequired
                    ' A viewable field with no matching column in the Buttons table is ignored
                    ' rather than treated as missing.
                    If Not Buttons.Columns.Contains(strColumnName) Then
                        Continue For
                    End If
                    Dim hasError As Boolean = False
                    Dim dc As DataColumn = Buttons.Columns(strColumnName)
                    If Properties.ColumnRequired(dc) Then
                        If dc.DataType Is GetType(Guid) Then
                            If GuidHelper.IsGuidValueEmpty(btn(strColumnName)) Then
                                hasError = True
                            End If
                        Else
                            If StringManip.ObjectToString(btn(strColumnName)) = String.Empty Then
                                hasError = True
                            End If
                        End If
                    End If

                    If hasError Then
                        Dim strCaption As String = dc.Caption
                        ' Example: a required column captioned "Line" left empty on a button whose
                        ' text is "Main" sets the column error "Line is a required field" and adds
                        ' "Line is a required field on button Main" to the list.
                        Dim strMessage As String = strCaption & " is a required field"
                        btn.SetColumnError(strColumnName, strMessage)
                        Dim buttonName As String = btn(SetButton.Fields.ButtonText.ToString()).ToString()
                        strMessage &= " on button " & buttonName
                        lstError.Add(strMessage)
                    Else
                        btn.SetColumnError(strColumnName, String.Empty)
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reading this property clears and rebuilds row errors. HasErrors is taken from the DataSet's
    ''' row errors, not from the list count, so it reflects every table in SetRecord.
    ''' </summary>
    Public Overridable ReadOnly Property HasErrors() As HasErrorInfo
        Get
            Dim errorInfo As New HasErrorInfo()
            ' Old errors must go first; otherwise a field fixed since the last check would keep
            ' SetRecord.HasErrors True.
            ClearErrorsFromSetRecordDataset()
            CheckRequiredFieldsForDevice(errorInfo.LstErrors)
            CheckRequiredFieldsForButtons(errorInfo.LstErrors)
            errorInfo.HasErrors = SetRecord.HasErrors
            Return errorInfo
        End Get
    End Property

    ''' <summary>
    ''' Walks only tables that report errors and clears every row returned by GetErrors, so the next
    ''' round of checks starts from a clean dataset.
    ''' </summary>
    Private Sub ClearErrorsFromSetRecordDataset()

        If (SetRecord.HasErrors) Then

            For Each dt As DataTable In SetRecord.Tables
                If dt.HasErrors Then

                    Dim rows() As DataRow = dt.GetErrors()
                    For Each row In rows
                        row.ClearErrors()
                    Next
                End If
            Next
        End If
    End Sub

#End Region

#Region "Fields"



#End Region

    ''' <summary>
    ''' The value is added to the running count under the lock, so each start must later be balanced
    ''' by an equal negative amount or AsyncProcessing stays True and Save and Delete wait forever.
    ''' </summary>
    Friend Sub UpdateAsyncProcessesRunning(ByVal value As Integer)
        SyncLock _asyncProcessTracker
            _asyncProcessesRunning += value
        End SyncLock
    End Sub

    ''' <summary>
    ''' True while the count is above zero. Save and Delete poll this before doing any work.
    ''' </summary>
    Public ReadOnly Property AsyncProcessing() As Boolean
        Get
            SyncLock _asyncProcessTracker
                Return _asyncProcessesRunning > 0
            End SyncLock
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Private Sub TurnOnEventsAfterConversion()
        If DeviceTbl IsNot Nothing Then
            AddHandler DeviceTbl.ColumnChanged, AddressOf DeviceTbl_ColumnChanged
        End If
        If Buttons IsNot Nothing Then
            AddHandler Buttons.ColumnChanged, AddressOf ButtonTbl_ColumnChanged
            AddHandler Buttons.TableNewRow, AddressOf ButtonTbl_NewRowAdded
        End If
        If _scriptParameters IsNot Nothing Then
            AddHandler _scriptParameters.ScriptLoaded, AddressOf scriptParameters_ScriptLoaded
        End If
    End Sub

    Public Property ConfigurationType() As ConfigurationType
        Get
            Return _confType
        End Get
        Set(ByVal value As ConfigurationType)
            _confType = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is stored before LoadDevice runs, so it is already set during the load.
    ''' </summary>
    Public Overridable Sub Load(ByVal switchGuid As Guid, Optional ByVal loadedFromConfiguredBaseSetView As Boolean = False)
        _LoadedFromConfiguredBaseSetView = loadedFromConfiguredBaseSetView
        LoadDevice(switchGuid)
    End Sub

    ''' <summary>
    ''' An empty setGuid marks the set as new, which makes Save send an INSERT and makes Delete skip
    ''' all work. A fresh NewSetGuid is created on every construction.
    ''' </summary>
    Public Sub New(ByVal setGuid As Guid, ByVal switchType As Switch.SwitchType, ByVal confType As ConfigurationType)
        ConfigurationType = confType
        _isNew = (setGuid = Guid.Empty)
        _switchType = switchType
        Me.SetGuid = setGuid
        NewSetGuid = Guid.NewGuid()
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Built once on first call and cached, so later calls return the same collection holding the
    ''' SwitchGUID and SetTypeGUID column names.
    ''' </summary>
    Public Function GetColumnsWithCustomErrorHandling() As StringCollection
        If _columnsWithCustomErrorHandler Is Nothing Then
            _columnsWithCustomErrorHandler = New StringCollection()
            _columnsWithCustomErrorHandler.Add(_confSetDevice.Fn(C.Fields.SwitchGUID))
            _columnsWithCustomErrorHandler.Add(_confSetDevice.Fn(C.Fields.SetTypeGUID))
        End If
        Return _columnsWithCustomErrorHandler
    End Function

    ''' <summary>
    ''' Base value False. When a derived class returns True, DeleteAllButtonsExceptPrimary deletes
    ''' Number buttons on channel 0 with the caller's processing mode, even in an IgnoreRecord pass.
    ''' </summary>
    Protected Overridable ReadOnly Property MustDeleteAppearnces() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Undoes a button and its features: the button's GUID is looked up from its number, type and
    ''' channel and used to find the feature rows. Each feature and then the button row get
    ''' RejectChanges, which drops rows that were only added.
    ''' </summary>
    Private Sub UndoNewButton(ByVal btn As DataRow)
        Dim buttonNumber As Integer = CInt(btn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number)))
        Dim buttonType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(btn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType)
        Dim buttonChannel As Integer = CInt(btn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Channel)))
        Dim features() As DataRow = GetFeaturesForButton(GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.GUID, buttonNumber, buttonType, buttonChannel, DataRowVersion.Current))
        For Each feature As DataRow In features
            feature.RejectChanges()
        Next
        btn.RejectChanges()
    End Sub

    ''' <summary>
    ''' The primary button is the first live Standard button on channel 0 whose number equals
    ''' PrimaryKey. If no row matches, First throws, and that error, like any cast failure, is
    ''' wrapped in an ApplicationException that asks the user to add one.
    ''' </summary>
    Private Function GetPrimaryButtonGUID() As Guid
        Try
            Dim primaryGuid As Guid = Buttons.Select().Where(Function(b) b.RowState <> DataRowState.Deleted AndAlso
                                                                 CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number))) = PrimaryKey AndAlso
                                                                 CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType) = Unique.DTO.Table.SetTypeButton.ButtonType.Standard AndAlso
                                                                 CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Channel))) = 0) _
                                                      .Select(Function(b) CType(b("GUID"), Guid)).First()
            Return primaryGuid
        Catch ex As Exception
            Throw New ApplicationException("No primary button found.  Add a primary button then complete the operation.  ", ex)
        End Try
    End Function

    ''' <summary>
    ''' Fails with the primary-button exception before deleting anything when no primary button
    ''' exists.
    ''' </summary>
    Private Sub DeleteAllButtonsExceptPrimary(Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All, Optional ByVal deletingEntireSet As Boolean = False)
        Dim primaryButtonGuid As Guid = GetPrimaryButtonGUID()
        ' The query is lazy, so Count and ElementAtOrDefault run it again on each call, and rows
        ' deleted along the way drop out of it.
        Dim btns = Buttons.Select().Where(Function(b) b.RowState <> DataRowState.Deleted AndAlso Not CType(b("GUID"), Guid).Equals(primaryButtonGuid)) _
                                   .OrderByDescending(Function(b) CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType)) _
                                   .ThenByDescending(Function(b) CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number)))) _
                                   .Select(Function(b) New With {
                                       .ButtonNumber = CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number))),
                                       .ButtonType = CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType),
                                       .ButtonChannel = CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Channel))),
                                       .ConfBtnType = CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.ConfSetButtonType)), ConfiguredSetButton.ConfiguredSetButtonType)})
        ' Walking from the last index down keeps lower indexes valid as deleted rows leave the
        ' re-run query. Since the sort is descending, this handles buttons in ascending type order
        ' and then ascending number order. The first DeleteButton that returns False stops the
        ' whole loop.
        For i As Integer = btns.Count() - 1 To 0 Step -1
            Dim btn = btns.ElementAtOrDefault(i)
            ' Buttons on a non-zero channel delete with scripts ignored, and are skipped when the
            ' caller asked for IgnoreRecord. Number buttons
            ' pass the caller's ignoreScripts only when MustDeleteAppearnces is True. Other
            ' buttons are skipped when the caller asked for IgnoreRecord.
            If btn.ButtonChannel <> 0 Then
                If ignoreScripts <> ActionProcessing.IgnoreRecord AndAlso Not DeleteButton(btn.ButtonNumber, btn.ButtonType, btn.ButtonChannel, ActionProcessing.IgnoreScripts, False, deletingEntireSet) Then
                    Return
                End If
            ElseIf MustDeleteAppearnces AndAlso btn.ConfBtnType = ConfiguredSetButton.ConfiguredSetButtonType.Number Then
                If Not DeleteButton(btn.ButtonNumber, btn.ButtonType, btn.ButtonChannel, ignoreScripts, False, deletingEntireSet) Then
                    Return
                End If
            ElseIf ignoreScripts <> ActionProcessing.IgnoreRecord Then
                If Not DeleteButton(btn.ButtonNumber, btn.ButtonType, btn.ButtonChannel, ActionProcessing.IgnoreScripts, False, deletingEntireSet) Then
                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False when any number appearance would be lost or a DeleteScriptsLoaded handler
    ''' cancels; otherwise returns True, including for a new set, where nothing is done.
    ''' </summary>
    Public Overridable Function Delete(Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All, Optional ByVal raiseScriptEvent As Boolean = True) As Boolean
        ' Messages are pumped while waiting so async work that finishes on the UI thread can lower
        ' the counter.
        Do While AsyncProcessing
            Thread.Sleep(100)
            Application.DoEvents()
        Loop

        If Not _isNew Then
            ' Every live button linked to a directory line is checked before anything is removed,
            ' so a refusal leaves the set untouched.
            Dim btns = Buttons.Select().Where(Function(b) b.RowState <> DataRowState.Deleted AndAlso
                                                  Not GuidHelper.IsGuidValueEmpty(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID)))) _
                                       .OrderByDescending(Function(b) CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType)) _
                                       .ThenByDescending(Function(b) CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number)))) _
                                       .Select(Function(b) New With {
                                           .ButtonNumber = CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number))),
                                           .ButtonType = CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type)), Unique.DTO.Table.SetTypeButton.ButtonType),
                                           .ButtonChannel = CInt(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Channel))),
                                           .DirectoryLineGuid = CType(b(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID)), Guid)})
            For Each btn In btns
                If Not NumberAppearanceManager.IsLastAppearance(btn.ButtonNumber, btn.ButtonType, btn.DirectoryLineGuid, True) Then
                    Return False
                End If
            Next

            ' Script pass. With the base MustDeleteAppearnces False, the IgnoreRecord call deletes
            ' no secondary button, and only the primary button is processed. For example,
            ' ignoreScripts = All runs this pass and the record pass; IgnoreScripts runs only the
            ' record pass; IgnoreRecord runs only this pass and returns True without sending a
            ' DELETE.
            If UseWopr AndAlso ignoreScripts <> ActionProcessing.IgnoreScripts Then
                DeleteAllButtonsExceptPrimary(ActionProcessing.IgnoreRecord, True)
                DeleteButton(PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, ActionProcessing.IgnoreRecord, True, True)
                If raiseScriptEvent AndAlso ScriptParameters.HasScripts Then
                    Dim args As New DeleteScriptsLoadedEventArgs()
                    ' A handler may set Cancel to stop the delete before any record is removed.
                    RaiseEvent DeleteScriptsLoaded(Me, args)
                    If args.Cancel Then
                        Return False
                    End If
                End If
            End If

            If ignoreScripts <> ActionProcessing.IgnoreRecord Then
                ' The primary billed name is read while the primary row still exists, because the
                ' DeleteButton calls below remove it.
                DeviceModelState.HashTable("PrimaryBilledName") = GetButtonValueTranslated(ConfiguredSetButton.Fields.BilledName, PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
                ' Secondary buttons are removed before the primary button, because
                ' DeleteAllButtonsExceptPrimary needs the primary row to find which button to
                ' keep.
                DeleteAllButtonsExceptPrimary(ActionProcessing.IgnoreScripts, True)
                DeleteButton(PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, ActionProcessing.IgnoreScripts, True, True)
                DeviceModelState.ActionKey = "ConfiguredSetDevice.DELETE"
                DeviceModelState.SecurityActionKey = "SetManagement.DELETE"
                WinController.TransferControl(DeviceModelState)
            End If
        End If
        Return True
    End Function

    Public Overridable ReadOnly Property HasChanges() As Boolean
        Get
            ' Reading HasChanges has a side effect. Pending edits in the dropdown and
            ' display-property tables, and in SpecializedSwitchFields (the scripts' values, which an
            ' existing set fills as it loads its buttons), are accepted, so they never count as changes.
            If SpecializedSwitchFields IsNot Nothing Then
                SpecializedSwitchFields.AcceptChanges()
            End If
            ' Only tables whose names contain these markers are accepted; edits in any other table
            ' still count.
            For Each dt As DataTable In SetRecord.Tables
                If dt.TableName.Contains("DropDown_") OrElse dt.TableName.Contains("DisplayDeviceProperties") OrElse dt.TableName.Contains("DisplayButtonProperties") Then
                    dt.AcceptChanges()
                End If
            Next
            Return SetRecord.HasChanges()
        End Get
    End Property

    ''' <summary>
    ''' The order matters: wait for async work, null out empty Guids, send the save, then rebind
    ''' handlers and tables to the DataSet that comes back.
    ''' </summary>
    Public Overridable Sub Save()
        Do While AsyncProcessing
            Thread.Sleep(100)
            Application.DoEvents()
        Loop

        ' UseWopr is turned off while the rows are rewritten and restored afterwards, so anything
        ' reading it during these writes, including the ColumnChanged handlers still attached
        ' here, sees it off.
        Dim savedUseWopr As Boolean = UseWopr
        UseWopr = False
        Dim tempFeaturesState As ModelState

        For Each dc As DataColumn In SetRecord.Tables(ConfSetDeviceSchema.ViewName).Columns
            ' Assumes the device table holds at least one row; only row 0 is normalized.
            Dim colValue As Object = SetRecord.Tables(ConfSetDeviceSchema.ViewName).Rows(0)(dc.ColumnName)
            ' The DBNull test limits the rewrite to empty values that are not already null, which
            ' avoids needless writes and change events.
            If dc.DataType Is GetType(Guid) AndAlso GuidHelper.IsGuidValueEmpty(colValue) AndAlso colValue IsNot DBNull.Value Then
                SetRecord.Tables(ConfSetDeviceSchema.ViewName).Rows(0)(dc.ColumnName) = DBNull.Value
            End If
        Next

        For Each btnRow As DataRow In Buttons.Rows
            ' Deleted rows are skipped because their current values cannot be read or written.
            If btnRow.RowState = DataRowState.Deleted Then
                Continue For
            End If
            For Each dc As DataColumn In Buttons.Columns
                Dim colValue As Object = btnRow(dc.ColumnName)
                If dc.DataType Is GetType(Guid) AndAlso GuidHelper.IsGuidValueEmpty(colValue) AndAlso colValue IsNot DBNull.Value Then
                    btnRow(dc.ColumnName) = DBNull.Value
                End If
            Next
        Next

        UseWopr = savedUseWopr
        ' Stored for the save action, read from the primary button's current row after the Guid
        ' cleanup.
        DeviceModelState.HashTable("PrimaryBilledName") = GetButtonValueTranslated(ConfiguredSetButton.Fields.BilledName, PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
        If UseWopr Then
            SaveScripts()
        End If

        ' A new set sends its SetGuid with the INSERT; an existing set sends an UPDATE.
        If _isNew Then
            DeviceModelState.ActionKey = "ConfiguredSetDevice.INSERT"
            DeviceModelState.SecurityActionKey = "SetManagement.INSERT"
            DeviceModelState.HashTable("GUID") = SetGuid
        Else
            DeviceModelState.ActionKey = "ConfiguredSetDevice.UPDATE"
            DeviceModelState.SecurityActionKey = "SetManagement.UPDATE"
        End If
        WinController.TransferControl(DeviceModelState)

        ' Handlers come off the old tables before _setRecord is replaced, so the discarded tables
        ' no longer call into this object.
        If DeviceTbl IsNot Nothing Then
            RemoveHandler DeviceTbl.ColumnChanged, AddressOf DeviceTbl_ColumnChanged
        End If
        If Buttons IsNot Nothing Then
            RemoveHandler Buttons.ColumnChanged, AddressOf ButtonTbl_ColumnChanged
            RemoveHandler Buttons.TableNewRow, AddressOf ButtonTbl_NewRowAdded
        End If

        ' The saved DataSet comes back through the model state after TransferControl and becomes
        ' the working record.
        _setRecord = DeviceModelState.GetValueFromHash(Of DataSet)("DataSet")
        ' A new number button's line properties were saved under its DirLinePropsGUID, which the saved set's view reads back as
        ' its DirectoryLinePropertiesGUID (a later save updates that row, a delete counts it).
        For Each btnRow As DataRow In _setRecord.Tables(ConfSetButtonSchema.ViewName).Select()
            If GuidHelper.IsGuidValueEmpty(btnRow(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID))) Then btnRow(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID)) = btnRow(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirLinePropsGUID))
        Next
        ' Accepting changes after copying the line-properties GUIDs makes the fresh record report
        ' no changes.
        _setRecord.AcceptChanges()
        ' Both model states and the table fields are pointed at the new DataSet, then the handlers
        ' are attached to its tables.
        DeviceTbl = SetRecord.Tables(ConfSetDeviceSchema.ViewName)
        DeviceRow = SetRecord.Tables(ConfSetDeviceSchema.ViewName).Rows(0)
        DeviceModelState.HashTable("DataSet") = SetRecord
        Buttons = SetRecord.Tables(ConfSetButtonSchema.ViewName)
        ButtonModelState.HashTable("DataSet") = SetRecord
        AddHandler DeviceTbl.ColumnChanged, AddressOf DeviceTbl_ColumnChanged
        AddHandler Buttons.ColumnChanged, AddressOf ButtonTbl_ColumnChanged
        AddHandler Buttons.TableNewRow, AddressOf ButtonTbl_NewRowAdded

        ' Temporary feature additions go in a separate action after the set itself is saved, keyed
        ' by the device GUID from the saved record.
        tempFeaturesState = New ModelState("SetMain.UPDATE.UpdateTempFeaturesAdds")
        tempFeaturesState.HashTable.Add("SetMainGUID", GetDeviceValue(C.Fields.GUID, DataRowVersion.Current))
        tempFeaturesState.HashTable.Add(FEATURES, TempSetFeaturesDict)
        tempFeaturesState.SecurityActionKey = "SetManagement.UPDATE"
        WinController.TransferControl(tempFeaturesState)
        ' From here on the set counts as existing, so the next Save sends an UPDATE and Delete no
        ' longer returns at once.
        _isNew = False
        _newMultilineHuntSet = False
    End Sub

    ''' <summary>
    ''' Called from OutputPlan utility when adding a component to a 
    ''' work plan.
    ''' </summary>
    ''' <remarks>CAIRS doesnt' add a component record when adding a set to a work plan
    ''' but the OP utility requires a ComponentRecord to change the status.</remarks>
    Public Sub AddComponentToWO()
        ' Runs only when the flag is present and True. The flag is reset after the insert, so
        ' calling again does not add a second component record.
        If DeviceModelState.HashTable.ContainsKey("AddNewComponentOnWO") AndAlso DeviceModelState.GetValueFromHash(Of Boolean)("AddNewComponentOnWO") Then
            DeviceModelState.ActionKey = "ConfiguredSetDevice.INSERT.InsertWOComponentRec"
            DeviceModelState.SecurityActionKey = "SetManagement.INSERT"
            WinController.TransferControl(DeviceModelState)
            DeviceModelState.HashTable("AddNewComponentOnWO") = False
        End If
    End Sub

End Class
