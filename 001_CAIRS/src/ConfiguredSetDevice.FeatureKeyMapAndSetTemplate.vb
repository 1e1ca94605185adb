' Keeps a configured set's buttons and device fields in step with its feature key map, set
' template, feature package and commercial numbers. Each area follows one pattern: a Load or Get
' method builds a ModelState request, sends it with WinController.TransferControlAsync and raises
' the running async count by one, and the matching Completed handler lowers that count before it
' applies the returned DataSet. A feature key map change compares the proposed and original map
' GUIDs, asks before overwriting buttons, and can roll the GUID back through _cancelFkmChange. A
' completed set template can set the set type, feature key map and last script, and can go on to
' load a feature package. A number plan lookup goes on to an area code request whose result is
' written to a button.
Imports System.ComponentModel
Imports CAIRS.Scripting
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.SetType
Imports Unique.CAIRS.UIBase.Scripting.Common
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities
Imports System.Linq

Partial Public Class ConfiguredSetDevice
    Implements IDisposable
#Region "Consts"
#End Region

#Region "Members/Fields/Hidden Properties"
    '- CREATE PRIVATE MEMBER VARIABLES------------------------------------------
    '- CREATE SCHEMA OBJECTS----------------------------------------------------
    '- CREATE PRIVATE MEMBER VARIABLES------------------------------------------

#End Region

#Region "Feature Key Map"
    ''' <summary>
    ''' Applies a loaded feature key map. On the initial load it only caches the map. On a user
    ''' change it validates the new map against the set's buttons, clears the old map's buttons,
    ''' then loads one feature onto each button the new map names.
    ''' </summary>
    Private Sub LoadFeatureKeyMapCompleted(ByVal s As Object, ByVal e As ModelState)
        ' Balances the increment made in LoadFeatureKeyMap, and runs before the disposed check so
        ' the count stays correct even when the handler returns early.
        UpdateAsyncProcessesRunning(-1)
        If Me.disposedValue = True Then Exit Sub
        ' Waits while AsyncProcessing is true, sleeping 100 ms and pumping Windows messages on
        ' each pass so other pending work can finish before buttons are changed.
        Do While Me.AsyncProcessing
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        Loop
        Dim newModel As ModelState = Nothing
        Dim newDs As DataSet = Nothing
        Dim existingModel As ModelState = Nothing
        Dim existingDs As DataSet = Nothing

        ' The batch holds at most one model for the proposed map and one for the original map; the
        ' NewFkm flag set in LoadFeatureKeyMap tells them apart.
        For Each model As ModelState In e.ModelList
            If model.GetValueFromHash(Of Boolean)("NewFkm") Then
                newModel = model
                newDs = newModel.GetValueFromHash(Of DataSet)("DataSet")
            Else
                existingModel = model
                existingDs = existingModel.GetValueFromHash(Of DataSet)("DataSet")
            End If
        Next

        ' On the initial load only the proposed map is cached and no buttons are touched.
        Dim onLoad = e.GetValueFromHash(Of Boolean)("OnLoad")
        If onLoad Then
            _featureKeyMap = newDs
            Exit Sub
        End If

        ' Validation pass: nothing is deleted or loaded until every row of the new map has passed
        ' these checks.
        If newDs IsNot Nothing Then
            Dim primaryKeyWouldBeOverwritten As Boolean
            For Each row As DataRow In newDs.Tables("FeatureKeyMapFeaturesDetailed").Rows
                Dim btnNumber = CType(row(FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString), Integer)
                Dim btnType = CType(row(FeatureKeyMapFeaturesDetailed.Fields.Button_Type.ToString), ButtonType)
                ' A row on the primary key's standard button is refused outright, unless the
                ' switch type is CAMA. In that case the flag is set, the row is allowed, and the
                ' overwrite prompt is skipped.
                If btnNumber = PrimaryKey AndAlso btnType = ButtonType.Standard Then
                    If SwitchType = Unique.DTO.Table.Switch.SwitchType.CAMA Then primaryKeyWouldBeOverwritten = True
                    If primaryKeyWouldBeOverwritten = False Then
                        DisplayMessage.ShowMessage(Nothing, "This Feature Key Map will overwrite the primary key for this set and cannot be selected.", My.Resources.Messages.ErrorMessageTitle, ExceptionMessageBoxSymbol.Exclamation, ExceptionMessageBoxButtons.OK)
                        _cancelFkmChange = True
                        ' Restores the original map GUID. _cancelFkmChange makes the next
                        ' LoadFeatureKeyMap call return without sending a request.
                        SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Original), False)
                        Exit Sub
                    End If
                End If
                ' Only the first row that lands on an existing button triggers the question; after
                ' a Yes the loop exits, so the user is asked at most once.
                Dim btn = GetButton(btnNumber, btnType, 0)
                If btn IsNot Nothing Then
                    If primaryKeyWouldBeOverwritten Then Exit For 'No need to ask again if primaryKeyWouldBeOverwritten
                    Dim result = DisplayMessage.Show("This Feature Key Map would overwrite existing information. Do you want to continue?", "Feature Key Map", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If result = System.Windows.Forms.DialogResult.No Then
                        _cancelFkmChange = True
                        SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Original), False)
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
        End If
        'For all features in Existing remove them from the Feature list so we can add the new ones
        If existingDs IsNot Nothing Then
            ' Buttons from the old map are removed one by one; a failure on one button is
            ' swallowed so the rest are still removed.
            For Each row As DataRow In existingDs.Tables(_fkmFeats.ViewName).Rows
                Dim btnNumber = CType(row(FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString), Integer)
                Dim btnType = CType(row(FeatureKeyMapFeaturesDetailed.Fields.Button_Type.ToString), ButtonType)
                Try
                    DeleteButton(btnNumber, btnType, 0, ActionProcessing.All, False, False)
                Catch
                End Try
            Next
        End If

        'For all features in new add them to the list of features
        If newDs IsNot Nothing Then
            Dim addOnsCannotBeLoaded As Boolean = False

            For Each row As DataRow In newDs.Tables(_fkmFeats.ViewName).Rows
                Dim btnNumber = CType(row(FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString), Integer)
                Dim btnType = CType(row(FeatureKeyMapFeaturesDetailed.Fields.Button_Type.ToString), ButtonType)

                ' Clears a target button that still has content, such as one the user agreed to
                ' overwrite, before the map's feature is loaded onto it.
                Dim existingBtn = GetButton(btnNumber, btnType, 0)
                If existingBtn IsNot Nothing Then
                    DeleteButton(btnNumber, btnType, 0, ActionProcessing.All, False, False)
                End If

                ' Each map row names one feature, so each button gets a one-element list.
                Dim featureKey As New List(Of Guid)
                featureKey.Add(CType(row(_fkmFeats.Fn(FeatureKeyMapFeaturesDetailed.Fields.FeatureGuid, False)), Guid))

                ' A failed load only sets the flag. The remaining rows are still processed, and
                ' the user gets one summary message at the end.
                Try
                    LoadFeaturesOntoButton(btnNumber, btnType, featureKey, True, True, True, False, Nothing)
                Catch ex As Exception
                    addOnsCannotBeLoaded = True
                End Try
            Next
            If addOnsCannotBeLoaded Then
                DisplayMessage.ShowMessage("Not all features were able to be added, please check the features in the assigned Feature Key Map and compare them against the features in the assigned Set Type.", MsgBoxStyle.Exclamation, Nothing)
            End If
        End If

        ' Caches the new map for IsFkmFeature. It is Nothing when the proposed GUID was empty,
        ' which clears the map. Listeners are then told that button text may have changed.
        _featureKeyMap = newDs
        RaiseEvent ButtonTextChanged(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Overridable hook that loads feature scripts for a map button on channel 0, passing the add
    ''' and delete codes through.
    ''' </summary>
    Protected Overridable Sub DoFeatureKeyMapSwitch(ByVal btnNumber As Integer, ByVal btnType As ButtonType, Optional ByVal addCode As String = "", Optional ByVal deleteCode As String = "")
        DoLoadSwitchFeatureScripts(btnNumber, btnType, 0, addCode, deleteCode, True, True, True)
    End Sub

    ''' <summary>
    ''' Sends one batched request with a model for the proposed map GUID and another for the
    ''' original one, each only when that GUID is not empty. When both are empty nothing is sent and
    ''' the async count is unchanged.
    ''' </summary>
    Private Sub LoadFeatureKeyMap(Optional ByVal onLoad As Boolean = False)
        ' One-shot flag: the call that follows a rollback in LoadFeatureKeyMapCompleted is
        ' consumed here, so the rollback does not start another load.
        If _cancelFkmChange Then
            _cancelFkmChange = False
            Exit Sub 'We can now get re-entrant calls as part of loading of FKM forms
        End If

        Dim retval As New ModelState("Maintenance.PerformMultipleActions")
        retval.HashTable("OnLoad") = onLoad


        Dim setTypeGuid As Object = GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current)
        ' The add-on count is read from the first row of the set type's device view, so that table
        ' must hold at least one row.
        Dim numAddOns As Object = SetType.Tables(_setDevice.ViewName).Rows(0)(_setDevice.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Expansion_Module_Count, False))

        If GuidHelper.IsGuidValueEmpty(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Proposed)) = False Then
            Dim newModel As New ModelState("FeatureKeyMapFeaturesDetailed.LIST.LISTFKMFEATS")
            newModel.HashTable.Add("GUID", GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Proposed))
            newModel.HashTable.Add("SwitchType", SwitchType)
            newModel.HashTable.Add("SetTypeGuid", setTypeGuid)
            newModel.HashTable.Add("AddOnCount", numAddOns)
            newModel.HashTable.Add("NewFkm", True)
            newModel.SecurityActionKey = "SetManagement.SELECT"
            retval.ModelList.Add(newModel)
        End If
        If GuidHelper.IsGuidValueEmpty(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Original)) = False Then
            Dim existingModel As New ModelState("FeatureKeyMapFeaturesDetailed.LIST.LISTFKMFEATS")
            existingModel.HashTable.Add("GUID", GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Original))
            existingModel.HashTable.Add("SwitchType", SwitchType)
            existingModel.HashTable.Add("SetTypeGuid", setTypeGuid)
            existingModel.HashTable.Add("AddOnCount", numAddOns)
            existingModel.HashTable.Add("NewFkm", False)
            existingModel.SecurityActionKey = "SetManagement.SELECT"
            retval.ModelList.Add(existingModel)
        End If
        ' The count is raised only when a request is actually sent, keeping it paired with the
        ' decrement in LoadFeatureKeyMapCompleted.
        If retval.ModelList.Count > 0 Then
            WinController.TransferControlAsync(retval, AddressOf LoadFeatureKeyMapCompleted)
            UpdateAsyncProcessesRunning(1)
        End If
    End Sub

    ''' <summary>
    ''' Overridable; the base class always allows map features to be deleted.
    ''' </summary>
    Public Overridable ReadOnly Property CanDeleteFkmFeature() As Boolean
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Returns True when no map is cached yet. Otherwise it returns True only if a map row matches
    ''' both the button number and the type. Example: with map rows for button 3 Standard, (3,
    ''' Standard) gives True and (4, Standard) gives False.
    ''' </summary>
    Public Function IsFkmFeature(ByVal btnNumber As Integer, ByVal btnType As ButtonType) As Boolean
        If _featureKeyMap Is Nothing Then
            Return True 'If its not loaded lets assume we can select for now
        End If
        Dim fkmFeats = _featureKeyMap.Tables(_fkmFeats.ViewName).Select.Where(Function(f) CType(f(_fkmFeats.Fn(FeatureKeyMapFeaturesDetailed.Fields.Button_Number)), Integer) = btnNumber AndAlso CType(f(_fkmFeats.Fn(FeatureKeyMapFeaturesDetailed.Fields.Button_Type)), ButtonType) = btnType)
        Return fkmFeats.Count > 0
    End Function

    ''' <summary>
    ''' Clears the map GUID to DBNull only when the current value converts to a non-empty GUID.
    ''' Otherwise the record is left unchanged.
    ''' </summary>
    Private Sub RemoveFeatureKeyMap()
        Dim fkmGuid As Guid = GuidHelper.ObjectToGuid(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DataRowVersion.Current))
        If fkmGuid = Guid.Empty Then Exit Sub

        SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, DBNull.Value, False)

    End Sub

#End Region

#Region "Set Template"
    ''' <summary>
    ''' Handlers are kept in _setTemplateChangedHandlers, and raising the event invokes each stored
    ''' handler with the given sender and arguments.
    ''' </summary>
    Public Custom Event SetTemplateChanged As System.EventHandler
        AddHandler(ByVal value As System.EventHandler)
            _setTemplateChangedHandlers.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As System.EventHandler)
            _setTemplateChangedHandlers.Remove(value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)
            For Each handler As System.EventHandler In _setTemplateChangedHandlers
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Applies a loaded set template. It always caches the template row. On a user change it also
    ''' copies the set type, last script and feature key map from the template, updates the
    ''' template's script field, and loads the template's feature package.
    ''' </summary>
    Private Sub LoadSetTemplateCompleted(ByVal e As ModelState)
        ' Cleared first, so later load-time calls to LoadSetTemplate are no longer blocked, even
        ' when this call exits early or fails.
        m_isLoadSetTemplatePending = False
        Try
            If disposedValue Then Exit Sub
            Dim ds As DataSet = e.GetValueFromHash(Of DataSet)("DataSet")
            ' Only the first row of the template table is used.
            Dim setTemp As DataRow = ds.Tables(SetTemplateSchema.TableName).Rows(0)

            _setTemplate = setTemp


            Dim onLoad = e.GetValueFromHash(Of Boolean)("OnLoad")
            If onLoad = True Then Exit Sub


            ' Sets the change flag before writing the set type. The set type's display row is
            ' imported into the dropdown table first so the new value can be shown.
            If Not setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.SetTypeGUID, False)) Is DBNull.Value Then
                _changingSetTypeAsResultOfSetTemplateChange = True
                SetRecord.Tables(Displays.DropDownTableName(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, False))).ImportRow(ds.Tables(Displays.DropDownTableName(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, False))).Rows(0)) 'Add to dropdown table so it can be displayed
                SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.SetTypeGUID, False)), False) 'Set value of DropDown
            End If

            ' LastScript is copied even when the template's value is DBNull.
            SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.LastScript, setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.LastConfigureScript, False)), False)

            ' Same pattern as the set type: the map's display row is imported before the map GUID
            ' is written.
            If Not setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.FkmGUID, False)) Is DBNull.Value Then
                SetRecord.Tables(Displays.DropDownTableName(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, False))).ImportRow(ds.Tables(Displays.DropDownTableName(SetTemplateSchema.Fn(SetTemplate.Fields.FkmGUID, False))).Rows(0)) 'Add to dropdown table so it can be displayed
                SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID, setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.FkmGUID, False)), False) 'Set value of DropDown
            End If

            ' Writes the device's current LastScript, just copied from the template, into the
            ' template's script field on the primary key's standard button, marked as Modified.
            SetScriptFieldToValue(SetTemplateSchema.TableName, SetTemplateSchema.Fn(SetTemplate.Fields.LastConfigureScript, False), GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.LastScript, DataRowVersion.Current), PrimaryKey, ButtonType.Standard, True, False, False, SwitchScriptTableAssoc.DataRowState.Modified, "", True)

            ' A feature package is requested only when the template names one. Its features are
            ' merged later in LoadFeaturePackageCompleted.
            If GuidHelper.IsGuidValueEmpty(setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.FeaturePackageGuid, False))) = False Then
                Dim g As Guid = CType(setTemp(SetTemplateSchema.Fn(SetTemplate.Fields.FeaturePackageGuid, False)), Guid)
                LoadFeaturePackage(g)
            End If
        Catch ex As Exception
            ' Any failure while applying the template is shown as a warning with the original
            ' exception attached; the pending flag has already been cleared.
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to load set template due to the following error: " & ex.Message, ex), ExceptionMessageBoxSymbol.Warning, "")
        End Try

    End Sub

    ''' <summary>
    ''' If Buttons is not yet available, the result is kept in m_modelPendingLoadSetTemplate instead
    ''' of being applied. Otherwise it is applied at once.
    ''' </summary>
    Private Sub LoadSetTemplateCompleted(ByVal s As Object, ByVal e As ModelState)
        UpdateAsyncProcessesRunning(-1)
        If Buttons Is Nothing Then
            m_modelPendingLoadSetTemplate = e
        Else
            LoadSetTemplateCompleted(e)
        End If
    End Sub

    ''' <summary>
    ''' At load time it reads the current template GUID; on a user change it reads the proposed one.
    ''' An empty GUID clears the cached template and sends no request.
    ''' </summary>
    Private Sub LoadSetTemplate(Optional ByVal onLoad As Boolean = False)
        ' A pending request blocks only load-time calls, so a user change always sends a fresh
        ' request.
        If onLoad AndAlso m_isLoadSetTemplatePending Then Exit Sub
        Dim setTemplateGuid As Guid
        If onLoad Then
            If GuidHelper.IsGuidValueEmpty(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, DataRowVersion.Current)) = False Then
                setTemplateGuid = GuidHelper.ObjectToGuid(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, DataRowVersion.Current))
            End If
        Else
            If GuidHelper.IsGuidValueEmpty(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, DataRowVersion.Proposed)) = False Then
                setTemplateGuid = GuidHelper.ObjectToGuid(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, DataRowVersion.Proposed))
            End If
        End If

        If setTemplateGuid = Guid.Empty Then
            _setTemplate = Nothing
            Exit Sub
        End If

        ' Set before sending and cleared at the start of LoadSetTemplateCompleted(e).
        m_isLoadSetTemplatePending = True

        Dim retval As New ModelState("SetTemplate.SELECT")
        retval.HashTable.Add("GUID", setTemplateGuid)
        retval.HashTable.Add("OnLoad", onLoad)
        retval.SecurityActionKey = "SetManagement.SELECT"

        WinController.TransferControlAsync(retval, AddressOf LoadSetTemplateCompleted)

        UpdateAsyncProcessesRunning(1)
    End Sub
#End Region

#Region "Feature Package"
    ''' <summary>
    ''' Merges the package's features into the primary key's standard button. A feature already in
    ''' the existing list or the new list is skipped. Example: existing {A}, new {B}, package {A, B,
    ''' C} gives a new list of {B, C}, and that list is loaded.
    ''' </summary>
    Private Sub LoadFeaturePackageCompleted(ByVal s As Object, ByVal e As ModelState)
        UpdateAsyncProcessesRunning(-1)
        Dim ds As DataSet = e.GetValueFromHash(Of DataSet)("DataSet")
        Dim newList As List(Of Guid) = GetNewFeatureCodeGuidsForButton(PrimaryKey, ButtonType.Standard, 0)
        Dim existingList As List(Of Guid) = GetExistingFeatureCodeGuidsForButton(PrimaryKey, ButtonType.Standard, 0)

        Dim featPackageSchema As New SwitchFeaturesByPackageDetailed
        For Each row As DataRow In ds.Tables(0).Rows
            Dim featGuid As Guid = CType(row(featPackageSchema.Fn(SwitchFeaturesByPackageDetailed.Fields.SwitchFeatureGuid)), Guid)

            If existingList.Contains(featGuid) OrElse newList.Contains(featGuid) Then Continue For
            newList.Add(featGuid)
        Next

        LoadFeaturesOntoButton(PrimaryKey, ButtonType.Standard, newList, False, False, True, False, Nothing)
    End Sub

    ''' <summary>
    ''' Asks for the package's features for this device's switch, filtered by SetTypeForPort as the
    ''' category.
    ''' </summary>
    Private Sub LoadFeaturePackage(ByVal featPkgGuid As Guid)
        Dim retval As New ModelState("SwitchFeaturesByPackageDetailed.LIST")
        retval.HashTable.Add("GUID", featPkgGuid)
        retval.HashTable.Add(SWITCH_GUID, GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current))
        retval.HashTable.Add("Category", SetTypeForPort)
        retval.SecurityActionKey = "SetManagement.SELECT"

        WinController.TransferControlAsync(retval, AddressOf LoadFeaturePackageCompleted)

        UpdateAsyncProcessesRunning(1)
    End Sub
#End Region

#Region "Commerical Numbers"
    ''' <summary>
    ''' Handlers are kept in _numberChangedHandlers, and raising the event invokes each stored
    ''' handler.
    ''' </summary>
    Public Custom Event NumberChanged As NumberChangedEventHandler
        AddHandler(ByVal value As NumberChangedEventHandler)
            _numberChangedHandlers.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As NumberChangedEventHandler)
            _numberChangedHandlers.Remove(value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As NumberChangedEventArgs)
            For Each handler As NumberChangedEventHandler In _numberChangedHandlers
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Lets derived classes raise NumberChanged; the sender passed in is replaced by Me.
    ''' </summary>
    Protected Sub RaiseNumberChangedEvent(ByVal s As Object, ByVal e As NumberChangedEventArgs)
        RaiseEvent NumberChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Overridable; the base class ignores btnNumber and returns the same action key for every
    ''' button.
    ''' </summary>
    Public Overridable Function GetNumberListAction(ByVal btnNumber As Integer) As String
        Return "DirectoryNumberLookup.LIST.All"
    End Function


    ''' <summary>
    ''' Copies number to specialized switch fields based on number plan
    ''' </summary>      
    Private Sub GetAreaCodeByNumberPlanCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        ' Lowers the count raised in GetAreaCodeByNumberPlan before the DBNull check, so an empty
        ' result still keeps the count balanced.
        UpdateAsyncProcessesRunning(-1)
        If e.HashTable("ReturnValue") Is DBNull.Value Then Exit Sub 'If its null, don't do anything
        Dim val As Object = e.GetValueFromHash(Of String)("ReturnValue")
        Dim btnNumber As Integer = e.GetValueFromHash(Of Integer)("ButtonNumber")
        Dim btnType As ButtonType = CType(e.HashTable("ButtonType"), ButtonType)

        ' The area code goes into the PartyLineNumber field of SpecializedSwitchFields for the
        ' same button that started the lookup. That button is identified by the number and type
        ' carried in the request hash.
        SetScriptFieldToValue("SpecializedSwitchFields", Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.PartyLineNumber.ToString, val, btnNumber, btnType, False, False, False, SwitchScriptTableAssoc.DataRowState.Modified, "", True)
    End Sub

    ''' <summary>
    ''' Button number and type travel in the request hash so the completion handler knows which
    ''' button to update.
    ''' </summary>
    Private Sub GetAreaCodeByNumberPlan(ByVal numberPlanGuid As Guid, ByVal btnNumber As Integer, ByVal btnType As ButtonType)
        Dim retval As New Unique.Utilities.ModelState("NumberPlan.LIST.GetAreaCode")
        retval.HashTable("GUID") = numberPlanGuid
        retval.HashTable("ButtonNumber") = btnNumber
        retval.HashTable("ButtonType") = btnType
        retval.SecurityActionKey = "SetManagement.SELECT"
        WinController.TransferControlAsync(retval, AddressOf GetAreaCodeByNumberPlanCompleted)
        UpdateAsyncProcessesRunning(1)
    End Sub


    ''' <summary>
    ''' If keeping modified number, we need to check to see if it belongs to a number plan (then set in error provider)
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub GetNumberPlanDetailsCompleted(ByVal s As Object, ByVal e As ModelState)
        ' Lowers the count raised in GetNumberPlanDetails.
        UpdateAsyncProcessesRunning(-1)

        Dim btnNumber As Integer = e.GetValueFromHash(Of Integer)("ButtonNumber")
        Dim btnType As ButtonType = CType(e.HashTable("ButtonType"), ButtonType)

        Dim schema As New DirectoryNumberBySwitchAndSite
        Dim dt As DataTable = e.GetValueFromHash(Of DataSet)("DataSet").Tables(0)

        ' The number plan is taken from the first row. A number that is in no plan returns no rows,
        ' and then nothing is done.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim numberPlanGuid As Guid = CType(dt.Rows(0)(schema.Fn(DirectoryNumberBySwitchAndSite.Fields.NumberPlanGuid, False)), Guid)

        GetAreaCodeByNumberPlan(numberPlanGuid, btnNumber, btnType)
    End Sub

    ''' <summary>
    ''' Does nothing when the button has no number plan listing GUID. Otherwise it asks which number
    ''' plan the listing belongs to and hands the result to GetNumberPlanDetailsCompleted.
    ''' </summary>
    Private Sub GetNumberPlanDetails(ByVal btnNumber As Integer, ByVal btnType As ButtonType)
        If GuidHelper.IsGuidValueEmpty(GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)) Then Exit Sub

        Dim numberListActionKey As String = GetNumberListAction(btnNumber)
        Dim retval As New Unique.Utilities.ModelState("NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitchIgnoreReserved")
        retval.HashTable("GUID") = GetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, 0, DataRowVersion.Current)
        retval.HashTable("ButtonNumber") = btnNumber
        retval.HashTable("ButtonType") = btnType


        WinController.TransferControlAsync(retval, AddressOf GetNumberPlanDetailsCompleted)
        UpdateAsyncProcessesRunning(1)
    End Sub

    ''' <summary>
    ''' Unlike the other requests here, this one runs synchronously through TransferControl. It
    ''' inserts the number for the device's site, reads the new listing GUID from ReturnValue, makes
    ''' sure the dropdown can show it, then assigns it to the button and returns it.
    ''' </summary>
    Public Function AddNewCommericalNumber(ByVal number As String, ByVal btnNumber As Integer, ByVal btnType As ButtonType, Optional ByVal btnChannel As Integer = 0) As Guid
        Dim retval As New Unique.Utilities.ModelState("NumberPlanListing.INSERT.AddCommercialNumber")
        retval.HashTable.Add("Site_GUID", GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))
        retval.HashTable.Add("Directory_Main", number)

        WinController.TransferControl(retval)
        Dim dropDownTable As String = Displays.DropDownTableName(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.NumberPlanListingGUID, False))

        Dim g As Guid = retval.GetValueFromHash(Of Guid)("ReturnValue")
        ' The filter looks like ValueKEY='<guid>'. A row is added only when none matches, which
        ' avoids duplicate dropdown entries.
        Dim rows As DataRow() = SetRecord.Tables(dropDownTable).Select(String.Format("{0}='{1}'", "ValueKEY", g))
        ' The new row's values are positional: the GUID first, then the number text shown in the
        ' dropdown.
        If rows.Length = 0 Then SetRecord.Tables(dropDownTable).Rows.Add(New Object() {g, number})

        SetButtonValue(ConfiguredSetButton.Fields.NumberPlanListingGUID, g, btnNumber, btnType, btnChannel)

        Return g

    End Function
#End Region

End Class
