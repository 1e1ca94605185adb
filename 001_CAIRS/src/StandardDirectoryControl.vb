' A WinForms user control for editing the directory number and the subscribers attached to each
' button of a standard set. Button actions come from the embedded action control or from the
' parent's Friend entry points. Each action is validated, then usually opens a selection dialog,
' then starts an asynchronous server call. That call's completion callback deserializes the
' result, finds the matching button, and updates the view model and the embedded multi-model edit
' control. New subscribers created in a separate subscriber form are tracked through that form's
' save and close events using two lazily created collections. The control implements the meta edit
' control interface mostly by forwarding calls to the embedded edit control and relaying its
' events.
Option Strict Off

Imports System.ComponentModel
Imports Unique
Imports Unique.DTO.Model
Imports Unique.DTO.Table
Imports Unique.Framework.StandardDirectory.Model
Imports Unique.Utilities
Imports Unique.CAIRS.WPF.Areas.Switch

Public Class StandardDirectoryControl
    Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl


    ''' <summary>
    ''' Wires the action control's three button events to the Do* routines and relays the inner edit
    ''' control's four events outward; InitializeComponent must run first because both child
    ''' controls are created there.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()

        AddHandler Me.StandardDirectoryActionControl1.AddButtonClicked, AddressOf AddDirectoryClicked
        AddHandler Me.StandardDirectoryActionControl1.ChangeButtonClicked, AddressOf ChangeDirectoryClicked
        AddHandler Me.StandardDirectoryActionControl1.DeleteButtonClicked, AddressOf DeleteDirectoryClicked

        AddHandler Me.MultiModelEditControl1.FocusChanged, AddressOf Me.OnFocusChanged
        AddHandler Me.MultiModelEditControl1.ApplyRelatedValue, AddressOf Me.OnApplyRelatedValue
        AddHandler Me.MultiModelEditControl1.InitNewRecord, AddressOf Me.OnInitNewRecord
        AddHandler Me.MultiModelEditControl1.AfterDataLoaded, AddressOf Me.OnAfterDataLoaded
    End Sub

    ''' <summary>
    ''' Shown as the directory number while a load is outstanding; on a failed load the completion
    ''' callback compares against exactly this text to mark buttons as failed, so both uses must
    ''' stay in step.
    ''' </summary>
    Const mc_StatusLoading As String = "(Loading ...)"

    ''' <summary>
    ''' Maps each open new-subscriber form to the button and switch option it was opened for;
    ''' created on the first add-new request and emptied as forms close.
    ''' </summary>
    Private DictSubscriberForm As Dictionary(Of FrmSubscriberMain, NewSubscriberOptionInfo)
    ''' <summary>
    ''' Record GUIDs reported by AfterSaveCompleted; a closing form links its subscriber only if its
    ''' GUID can be removed from here, so a form closed without saving links nothing.
    ''' </summary>
    Private HsPendingSubscriber As HashSet(Of Guid)

#Region "Form action Control"

    ''' <summary>
    ''' Event route from the action control; the parameterless overload below does the same for the
    ''' view model's active button.
    ''' </summary>
    Private Sub AddDirectoryClicked(sender As Object, e As ButtonEventArgs)
        DoAddDirectory(e.Button)
    End Sub

    Public Sub AddDirectoryClicked()
        DoAddDirectory(Me.ViewModel.ActiveButton)
    End Sub

    ''' <summary>
    ''' Puts a placeholder directory on the button at once, then requests the real one; the
    ''' placeholder's number is the loading text so a failed load can be marked on it.
    ''' </summary>
    Private Sub DoAddDirectory(whichButton As ButtonItemViewModel)
        If Not VerifyButtonSelected(whichButton) Then Return

        Dim l_SelectDataResponse As SelectMenuDataResult = FrmSelectMenuData.ShowSelect(FrmStandardDirectoryMenu.RelatedMenuKey, "StandardDirectory.LIST", True, "Select Number")

        If l_SelectDataResponse.Cancelled Then Return

        Dim l_directory As New DirectoryDataModel()
        l_directory.IsLoading = True
        l_directory.DTO = New Unique.DTO.Table.StandardDirectory.DTOBasic()
        l_directory.DTO.StandardDirectoryNumber = mc_StatusLoading
        whichButton.Data.Directory = l_directory

        ' Passing False marks this as a user change rather than an initial load; the real
        ' directory arrives later in UpdateStandardButtonDirectoryComplete, matched through the
        ' serialized button data.
        UpdateStandardButtonDirectoryAsync(whichButton, l_SelectDataResponse.RecordGuid, False)
    End Sub
    Private Sub ChangeDirectoryClicked(sender As Object, e As ButtonEventArgs)
        DoChangeDirectory(e.Button)
    End Sub
    ''' <summary>
    ''' Fails with one of two messages: no button at all, or a button whose Data or Data.DTO is
    ''' Nothing, which is reported as missing set type configuration; every action calls this before
    ''' touching whichButton.Data.
    ''' </summary>
    Private Function VerifyButtonSelected(whichButton As ButtonItemViewModel) As Boolean
        If whichButton?.Data?.DTO Is Nothing Then

            If whichButton Is Nothing Then
                DisplayMessage.Show("There is no button selected.  Please select a button.", "No button selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                DisplayMessage.Show(
                    "The set type does not have any configuration data for this button.  The configuration for this set type needs to be updated before this button can be changed.",
                    "Invalid button configuration",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False

        End If

        Return True
    End Function


    Friend Sub ChangeDirectoryClicked()
        DoChangeDirectory(Me.ViewModel.ActiveButton)
    End Sub

    ''' <summary>
    ''' Unlike add, an existing directory object is kept and only its number is overwritten with the
    ''' loading text; a new placeholder is created only when the button has none.
    ''' </summary>
    Private Sub DoChangeDirectory(whichButton As ButtonItemViewModel)
        If Not VerifyButtonSelected(whichButton) Then Return
        Dim l_SelectDataResponse As SelectMenuDataResult = FrmSelectMenuData.ShowSelect(FrmStandardDirectoryMenu.RelatedMenuKey, "StandardDirectory.LIST", True, "Select Number")

        If l_SelectDataResponse.Cancelled Then Return

        If whichButton.Data.Directory Is Nothing Then
            Dim l_directory As New DirectoryDataModel()
            l_directory.IsLoading = True
            l_directory.DTO = New Unique.DTO.Table.StandardDirectory.DTOBasic()
            whichButton.Data.Directory = l_directory
        End If
        whichButton.Data.Directory.DTO.StandardDirectoryNumber = mc_StatusLoading
        UpdateStandardButtonDirectoryAsync(whichButton, l_SelectDataResponse.RecordGuid, False)

    End Sub

    Private Sub DeleteDirectoryClicked(sender As Object, e As ButtonEventArgs)
        DoDeleteDirectory(e.Button)
    End Sub

    Friend Sub DeleteDirectoryClicked()
        DoDeleteDirectory(Me.ViewModel.ActiveButton)
    End Sub

    ''' <summary>
    ''' Clears the link locally with no server call; the button's DTO loses its directory GUID and
    ''' the button is marked dirty so the cleared value is saved. The event reports Deleted with no
    ''' model state or directory result.
    ''' </summary>
    Private Sub DoDeleteDirectory(whichButton As ButtonItemViewModel)
        If Not VerifyButtonSelected(whichButton) Then Return

        whichButton.Data.DTO.StandardDirectoryGUID = Nothing
        whichButton.Data.Directory = Nothing
        whichButton.Data.HasChanges = True   'don't need updated button data since DTO will have no changes.  Just need to mark button dirty to clear data.

        Dim l_args As New StandardDirectoryUpdatedEventArgs()
        l_args.State = System.Data.DataRowState.Deleted
        l_args.ModelState = Nothing
        l_args.FoundButton = True
        l_args.WhichButton = whichButton
        l_args.DirectoryResult = Nothing
        l_args.IsFirstButton = False

        RaiseEvent StandardDirectoryUpdated(Me, l_args)
    End Sub

    ''' <summary>
    ''' Guid.Empty makes DoAddSubscriber open the subscriber selection dialog instead of linking a
    ''' known record.
    ''' </summary>
    Friend Sub AddExistingSubscriberClicked(includeSwitchData As Boolean)
        DoAddSubscriber(Me.ViewModel.ActiveButton, Guid.Empty, includeSwitchData)
    End Sub

    ''' <summary>
    ''' Linking happens later in FrmSubscriberMain_FormClosed, not here. The options record the
    ''' button that was active when the form opened, so changing the active button in the meantime
    ''' does not move the target.
    ''' </summary>
    Friend Sub AddNewSubscriberClicked(includeSwitchData As Boolean)
        Dim whichButton As ButtonItemViewModel = Me.ViewModel.ActiveButton
        If Not VerifyButtonSelected(whichButton) Then Return


        If Me.DictSubscriberForm Is Nothing Then Me.DictSubscriberForm = New Dictionary(Of FrmSubscriberMain, NewSubscriberOptionInfo)
        Dim frm As New FrmSubscriberMain(Nothing, 0L, Nothing)
        AddHandler frm.AfterSaveCompleted, AddressOf Me.FrmSubscriberMain_AfterSaveCompleted
        AddHandler frm.FormClosed, AddressOf Me.FrmSubscriberMain_FormClosed
        frm.ShowAddNewForm()
        Dim l_options As New NewSubscriberOptionInfo()
        l_options.Button = Me.ViewModel.ActiveButton
        l_options.IncludeSwitchData = includeSwitchData
        Me.DictSubscriberForm.Add(frm, l_options)

    End Sub

    ''' <summary>
    ''' Handlers and the dictionary entry are removed first, so each form is handled once. Then: no
    ''' saved GUID ends silently, while a disposed control, a missing button or a button no longer
    ''' in ButtonList shows a message instead of linking.
    ''' </summary>
    Private Sub FrmSubscriberMain_FormClosed(sender As Object, e As FormClosedEventArgs)

        Dim frm As FrmSubscriberMain = TryCast(sender, FrmSubscriberMain)
        If frm Is Nothing Then Return
        RemoveHandler frm.AfterSaveCompleted, AddressOf Me.FrmSubscriberMain_AfterSaveCompleted
        RemoveHandler frm.FormClosed, AddressOf Me.FrmSubscriberMain_FormClosed

        Dim l_options As NewSubscriberOptionInfo = Nothing
        If Not Me.DictSubscriberForm.TryGetValue(frm, l_options) Then
            DisplayMessage.Show("Failed to link subscriber.  Form option reference not found.")
            Return
        End If
        Me.DictSubscriberForm.Remove(frm)
        If Me.HsPendingSubscriber Is Nothing Then Return
        ' The form's GUID field value must equal a RecordGuid reported by AfterSaveCompleted;
        ' Remove returns False when the form never saved, and the method returns without a
        ' message.
        Dim l_guid As Guid = frm.DetailFormGuidFieldValue
        If Not Me.HsPendingSubscriber.Remove(l_guid) Then Return

        If Me.IsDisposed Then
            DisplayMessage.Show("Unable to link subscriber.  The related record was closed.")
            Return
        End If

        If l_options.Button Is Nothing Then
            DisplayMessage.Show("Unable to link subscriber.  The related button was not found.")
            Return
        End If
        If Not Me.ViewModel.ButtonList.Contains(l_options.Button) Then
            DisplayMessage.Show("Unable to link subscriber.  The related button was not found on this set.")
            Return
        End If

        DoAddSubscriber(l_options.Button, l_guid, l_options.IncludeSwitchData)

    End Sub


    ''' <summary>
    ''' Only records the saved GUID; the link is made when the form closes.
    ''' </summary>
    Private Sub FrmSubscriberMain_AfterSaveCompleted(sender As Object, e As AfterSaveCompletedEventArgs)
        If Me.HsPendingSubscriber Is Nothing Then Me.HsPendingSubscriber = New HashSet(Of Guid)
        Me.HsPendingSubscriber.Add(e.RecordGuid)
    End Sub


    ''' <summary>
    ''' Per-form state kept between opening the subscriber form and its close.
    ''' </summary>
    Private Class NewSubscriberOptionInfo
        Public Button As ButtonItemViewModel
        Public IncludeSwitchData As Boolean
    End Class

    ''' <summary>
    ''' Removes the subscriber that has focus in the details pane. An existing association is
    ''' flagged IsDeleted so the removal can be saved, while a new unsaved one is simply dropped
    ''' from the list; either way the edit control removes the selection from view.
    ''' </summary>
    Friend Sub DeleteSubscriberClicked()
        Dim l_initialDirectoryModelState As ModelState = Me.MultiModelEditControl1.MasterModel
        Dim l_focusModelState As ModelState = Me.MultiModelEditControl1?.CurrentModel?.Model

        If l_focusModelState Is Nothing Then
            DisplayMessage.Show("Please select a subscriber to remove from the button details pane.")
            Return
        End If

        Dim l_workingDirectory = Me.ViewModel?.ActiveButton?.Data?.Directory?.GetSubscriberDirectoryListModel

        If l_workingDirectory Is Nothing Then
            DisplayMessage.Show("No subscriber data available for the currently selected button.")
            Return
        End If
        If If(l_workingDirectory?.DataList?.Count, 0) = 0 Then
            DisplayMessage.Show("No subscribers found under the currently selected button.")
            Return
        End If

        ' Returns Nothing when the focused model is not one of this button's subscriber
        ' associations, which stops the removal.
        Dim l_currentSubscriberModel As SubscriberDirectoryAssocModel = l_workingDirectory.GetAssocByModelState(l_focusModelState)
        If l_currentSubscriberModel Is Nothing Then
            DisplayMessage.Show("The current selection is not a subscriber.  Please select a subscriber to remove and try again.")
            Return
        End If

        If Not l_currentSubscriberModel.IsNew Then
            l_currentSubscriberModel.IsDeleted = True
        Else
            l_workingDirectory.DataList.Remove(l_currentSubscriberModel)
        End If

        Me.MultiModelEditControl1.RemoveSelectedData()

    End Sub

    ''' <summary>
    ''' A directory must be on the button because the subscriber request sends its GUID. A non-empty
    ''' GUID, as passed from a saved subscriber form, skips the selection dialog.
    ''' </summary>
    Private Sub DoAddSubscriber(whichButton As ButtonItemViewModel, subscriberGuid As Guid, includeSwitchData As Boolean)
        If Not VerifyDirectoryOnButton(whichButton) Then Return

        If subscriberGuid = Guid.Empty Then
            Dim l_SelectDataResponse As SelectMenuDataResult = FrmSelectMenuData.ShowSelect(New Unique.CAIRS.Menus.SubscriberListings, "Subscribers.LIST", True, "Select Subscriber")

            If l_SelectDataResponse.Cancelled Then Return
            subscriberGuid = l_SelectDataResponse.RecordGuid
        End If

        UpdateStandardButtonSubscriberAsync(whichButton, subscriberGuid, False, includeSwitchData)
    End Sub

    Private Function VerifyDirectoryOnButton(whichButton As ButtonItemViewModel) As Boolean
        If Not VerifyButtonSelected(whichButton) Then Return False

        If whichButton?.Data?.Directory?.DTO Is Nothing Then
            DisplayMessage.Show("No directory loaded for the selected button.  Please add a number to the selected button before adding a subscriber.")
            Return False
        End If

        Return True
    End Function

#End Region

#Region "Save Data"

    ''' <summary>
    ''' Builds a request naming the subscriber, the button's directory, the button, the set DTO and
    ''' the switch DTO; includeSwitchData travels under the SwitchSettingType key. Results are
    ''' merged in UpdateStandardButtonSubscriberComplete.
    ''' </summary>
    Private Sub UpdateStandardButtonSubscriberAsync(button As ButtonItemViewModel, subscriberGUID As System.Guid, isInitialLoad As Boolean, includeSwitchData As Boolean)
        Dim l_api As New ModelState("StandardSetDevice.SELECT.LoadSubscriberForButton")
        l_api.HashTable.Item("GUID") = subscriberGUID
        Dim l_directoryDTO As Unique.DTO.Table.StandardDirectory.DTOBasic = button.Data.Directory.DTO
        l_api.HashTable.Item("StandardDirectoryGUID") = l_directoryDTO.GUID
        l_api.HashTable.Item("SetButtonGUID") = button.GUID
        l_api.HashTable.Item("StandardSetDevice") = Me.ViewModel.GetSetDTO

        l_api.HashTable.Item("Switch") = Me.ViewModel.TryGetSwitchDTO(False)

        l_api.HashTable.Item("OnLoad") = isInitialLoad
        l_api.HashTable.Item("SwitchSettingType") = includeSwitchData

        ' Serializes the button's data into the request, so the response carries it back.
        button.Data.SerializeJSON(l_api)

        WinController.TransferControlAsync(l_api, AddressOf UpdateStandardButtonSubscriberComplete, "Loading subscriber data")
    End Sub

    ''' <summary>
    ''' Same request shape as the subscriber one, without the directory GUID and switch flag; the
    ''' OnLoad value comes back in the response and becomes IsInitialLoad in the completion.
    ''' </summary>
    Private Sub UpdateStandardButtonDirectoryAsync(button As ButtonItemViewModel, standardDirectoryGUID As System.Guid, isInitialLoad As Boolean)
        Dim l_api As New ModelState("StandardSetDevice.SELECT.LoadDirectoryForButton")
        l_api.HashTable.Item("GUID") = standardDirectoryGUID

        l_api.HashTable.Item("SetButtonGUID") = button.GUID
        l_api.HashTable.Item("StandardSetDevice") = Me.ViewModel.GetSetDTO
        l_api.HashTable.Item("Switch") = Me.ViewModel.TryGetSwitchDTO(False)

        l_api.HashTable.Item("OnLoad") = isInitialLoad

        ' The completion deserializes this button data from the response and uses Compare to find
        ' which button the result belongs to.
        button.Data.SerializeJSON(l_api)

        WinController.TransferControlAsync(l_api, AddressOf UpdateStandardButtonDirectoryComplete)
    End Sub

    ''' <summary>
    ''' A failed call returns with no message and no change; otherwise subscriber associations are
    ''' merged into the master model's list before the edit control shows the new data.
    ''' </summary>
    Private Sub UpdateStandardButtonSubscriberComplete(sender As Object, p_modelState As ModelState)
        Try
            If p_modelState.Exception IsNot Nothing Then Return
            MergeWithDirectoryModel(p_modelState)
            Me.MultiModelEditControl1.AddMoreData(p_modelState)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Walks the response tree recursively. At each level that yields a
    ''' SubscriberDirectoryListModel, its entries are appended to the master model's list, and then
    ''' each child in ModelList is visited. Example: two entries at the root and one child holding
    ''' three entries add five in total. Entries are appended as they are, with no check for ones
    ''' already present.
    ''' </summary>
    Private Sub MergeWithDirectoryModel(e As ModelState)
        Dim l_subDirModel As SubscriberDirectoryListModel = SubscriberDirectoryListModel.GetModel(e)
        If l_subDirModel IsNot Nothing Then
            Dim l_dirModel As SubscriberDirectoryListModel = SubscriberDirectoryListModel.GetModel(Me.MultiModelEditControl1.MasterModel)
            For Each m In l_subDirModel.DataList
                l_dirModel.DataList.Add(m)
            Next
        End If

        For Each l_childModel As ModelState In e.ModelList()
            MergeWithDirectoryModel(l_childModel)
        Next

    End Sub


    ''' <summary>
    ''' Raised with Deleted state after a directory is removed and with Modified state after each
    ''' directory load; FoundButton is False when no button matched the response.
    ''' </summary>
    Public Event StandardDirectoryUpdated(sender As Object, e As StandardDirectoryUpdatedEventArgs)

    ''' <summary>
    ''' On failure no event is raised, and every button still showing the loading text is marked
    ''' failed, not only the button that was requested.
    ''' </summary>
    Private Sub UpdateStandardButtonDirectoryComplete(sender As Object, p_modelState As ModelState)
        Try
            If p_modelState.Exception IsNot Nothing Then
                For Each l_button As ButtonItemViewModel In Me.ViewModel.ButtonList
                    If l_button.Data.Directory IsNot Nothing Then
                        If l_button.Data.Directory.DTO.StandardDirectoryNumber = mc_StatusLoading Then
                            l_button.Data.Directory.DTO.StandardDirectoryNumber = "(Load Failed)"
                        End If
                    End If
                Next
                Return
            End If

            Dim l_args As New StandardDirectoryUpdatedEventArgs()
            l_args.IsInitialLoad = ConvHelper.TryBoolean(p_modelState.HashTable.Item("OnLoad"), False)
            l_args.State = System.Data.DataRowState.Modified
            l_args.ModelState = p_modelState
            l_args.FoundButton = False
            ' Starts True and is cleared for each button that does not match, so it stays True
            ' only if the first button in ButtonList matched. Example: a match at the third button
            ' leaves it False.
            l_args.IsFirstButton = True


            ' The matched button alone receives the directory and its RelatedModelState;
            ' LoadDetail uses that state to skip buttons that are already loaded.
            Dim l_buttonModel As ButtonDataModel = ButtonDataModel.DeserializeJSON(p_modelState)
            l_args.DirectoryResult = DirectoryDataModel.DeserializeJSON(p_modelState)
            For Each l_button As ButtonItemViewModel In Me.ViewModel.ButtonList
                If l_button.Data.Compare(l_buttonModel) Then
                    l_args.WhichButton = l_button
                    l_args.FoundButton = True
                    l_args.DirectoryResult.RelatedModelState = p_modelState
                    l_button.Data.Directory = l_args.DirectoryResult
                    Exit For
                End If
                l_args.IsFirstButton = False

            Next

            ' The edit control receives the response even when no button matched.
            Me.MultiModelEditControl1.AfterLoadData(p_modelState)

            If l_args.FoundButton Then  'if no button found, nothing to apply
                Me.SetCALTETIXDefaultData(p_modelState, l_args.IsFirstButton)
            End If
            ' The view model is updated before the event is raised, so handlers of
            ' StandardDirectoryUpdated see its new state.
            Me.ViewModel.AfterDirectoryLoaded(l_args)

            RaiseEvent StandardDirectoryUpdated(sender, l_args)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


    ''' <summary>
    ''' Looks through child model states for the CALTETIX station address association table.
    ''' Children with an exception, no DataSet or another first table are skipped. The first
    ''' matching child whose first row is not newly Added ends the scan, so existing addresses keep
    ''' their flags. Tables(0) and Rows(0) require at least one table and one row.
    ''' </summary>
    Private Sub SetCALTETIXDefaultData(p_modelLoad As ModelState, isFirstButton As Boolean)
        If p_modelLoad.Exception IsNot Nothing Then Return

        Dim l_list As List(Of Object) = p_modelLoad.ModelList
        If l_list Is Nothing Then Return

        Dim l_SchemaName As New Unique.DTO.Table.CALTETIXStationAddressAssoc.SchemaName
        For Each l_ms As ModelState In l_list

            If l_ms.Exception IsNot Nothing Then
                Continue For
            End If

            Dim l_dataSet As DataSet = l_ms.HashTable.Item("DataSet")
            If l_dataSet Is Nothing Then
                Continue For
            End If

            Dim l_dataTable As DataTable = l_dataSet.Tables(0)
            If l_dataTable.TableName <> l_SchemaName.TableOrViewName Then
                Continue For
            End If

            Dim l_dataRow As DataRow = l_dataTable.Rows(0)
            If l_dataRow.RowState <> DataRowState.Added Then
                Exit For
            End If

            ' Both flags take the same value, so only the first button's newly added CALTETIX address
            ' becomes primary and owner. Every other button's new address is set False on both.
            l_dataRow(l_SchemaName.FnCALTETIXStationAddressIsPrimaryAddress(False)) = isFirstButton
            l_dataRow(l_SchemaName.FnCALTETIXStationAddressIsOwner(False)) = isFirstButton

        Next
    End Sub

#End Region

#Region "Load Data"

    ''' <summary>
    ''' Requests the directory of each button that has one but no RelatedModelState yet, flagged as
    ''' an initial load; buttons filled by an earlier completion are skipped, so repeated calls
    ''' request only missing ones.
    ''' </summary>
    Friend Sub LoadDetail()
        For Each button As ButtonItemViewModel In Me.ViewModel.ButtonList
            Dim l_dataModel As DirectoryDataModel = button.Data.Directory
            If l_dataModel Is Nothing Then Continue For
            If l_dataModel.RelatedModelState IsNot Nothing Then Continue For


            UpdateStandardButtonDirectoryAsync(button, l_dataModel.DTO.GUID, True)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Stored on the action control so both controls share one view model; the setter moves the
    ''' ActiveButtonChanged subscription from the old model to the new one, so a replaced model no
    ''' longer reaches this control.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ViewModel As StandardSetViewModel
        Get
            Return Me.StandardDirectoryActionControl1.ViewModel
        End Get
        Set(value As StandardSetViewModel)
            Dim oldVal As StandardSetViewModel = Me.StandardDirectoryActionControl1.ViewModel
            If oldVal IsNot Nothing Then
                RemoveHandler oldVal.ActiveButtonChanged, AddressOf ActiveButtonChanged
            End If

            Me.StandardDirectoryActionControl1.ViewModel = value

            If value IsNot Nothing Then
                AddHandler value.ActiveButtonChanged, AddressOf Me.ActiveButtonChanged
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reloads the details pane with the newly active button's model state only when the event asks
    ''' for it; a null view model or button passes Nothing.
    ''' </summary>
    Private Sub ActiveButtonChanged(sender As Object, e As ChangeEventArgs)
        If e.ShouldRefreshButtonDetail Then
            Me.MultiModelEditControl1.AfterLoadData(Me.ViewModel?.ActiveButton?.ResolveModelState)
        End If
    End Sub

    Public Sub GetExportObjects_AddObjects(lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        Me.MultiModelEditControl1.GetExportObjects_AddObjects(lstExport, Nothing)
    End Sub

    ''' <summary>
    ''' Always returns an empty key.
    ''' </summary>
    Public ReadOnly Property SyncronizationKey As String Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.SyncronizationKey
        Get
            Return String.Empty
        End Get
    End Property

    Public Property MetaEditManager As Unique.Framework.MetaAssoc.Client.MetaFormEditManager Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.MetaEditManager
        Get
            Return Me.MultiModelEditControl1.MetaEditManager
        End Get
        Set(value As Unique.Framework.MetaAssoc.Client.MetaFormEditManager)
            Me.MultiModelEditControl1.MetaEditManager = value
        End Set
    End Property

    Public Sub RemoveFromParent() Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.RemoveFromParent
        Me.MultiModelEditControl1.RemoveFromParent()
    End Sub

    Public Event FocusChanged As Unique.Framework.MetaAssoc.Client.FocusChangedEventHandler Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.FocusChanged
    Public Event ApplyRelatedValue As Unique.Framework.MetaAssoc.Client.ApplyValueEventHandler Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.ApplyRelatedValue
    Public Event InitNewRecord As Unique.Framework.MetaAssoc.Client.InitNewRecordEventHandler Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.InitNewRecord
    Public Event AfterDataLoaded As Unique.Framework.MetaAssoc.Client.AfterDataLoadedEventHandler Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.AfterDataLoaded

    ''' <summary>
    ''' The relay handlers re-raise the inner edit control's events from this control, keeping the
    ''' original sender and arguments.
    ''' </summary>
    Private Sub OnFocusChanged(sender As Object, e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs)
        RaiseEvent FocusChanged(sender, e)
    End Sub

    Private Sub OnInitNewRecord(sender As Object, e As Unique.Framework.MetaAssoc.Client.InitNewRecordEventArgs)
        RaiseEvent InitNewRecord(sender, e)
    End Sub

    Private Sub OnApplyRelatedValue(sender As Object, e As Unique.Framework.MetaAssoc.Client.ApplyValueEventArgs)
        RaiseEvent ApplyRelatedValue(sender, e)
    End Sub

    Private Sub OnAfterDataLoaded(sender As Object, e As ModelEventArgs)
        RaiseEvent AfterDataLoaded(sender, e)
    End Sub
    Public ReadOnly Property TableName As String Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.TableName
        Get
            Return Me.MultiModelEditControl1.TableName
        End Get
    End Property

    Public Sub AfterInitialize() Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.AfterInitialize
        Me.MultiModelEditControl1.AfterInitialize()
    End Sub

    Public Sub AfterLoadData(p_modelState As ModelState) Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.AfterLoadData
        Me.MultiModelEditControl1.AfterLoadData(p_modelState)
    End Sub

    Public Function TryApplyValue(e As Unique.Framework.MetaAssoc.Client.ApplyValueEventArgs) As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.TryApplyValue
        Return Me.MultiModelEditControl1.TryApplyValue(e)
    End Function

    Public Sub ApplyNewRecordValues(e As Unique.Framework.MetaAssoc.Client.InitNewRecordEventArgs) Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.ApplyNewRecordValues
        Me.MultiModelEditControl1.ApplyNewRecordValues(e)
    End Sub

    Public ReadOnly Property MetaRuleSet As Unique.Meta.BaseRule.RuleSet Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.MetaRuleSet
        Get
            Return Me.MultiModelEditControl1.MetaRuleSet
        End Get
    End Property

    ''' <summary>
    ''' The master model's subscriber directory list is checked first, then the edit control's own
    ''' HasChanges; no master model means False.
    ''' </summary>
    Public ReadOnly Property HasChanges As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.HasChanges
        Get
            Dim l_ms As ModelState = Me.MultiModelEditControl1.MasterModel
            If l_ms Is Nothing Then Return False
            Dim l_directoryModel As SubscriberDirectoryListModel = SubscriberDirectoryListModel.GetModel(l_ms)
            If l_directoryModel IsNot Nothing Then
                If l_directoryModel.HasChanges Then Return True
            End If

            Return Me.MultiModelEditControl1.HasChanges
        End Get
    End Property

    Public Function ValidateData(showError As Boolean) As Boolean Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.ValidateData
        Return Me.MultiModelEditControl1.ValidateData(showError)
    End Function

    ''' <summary>
    ''' Does nothing when the edit control reference is Nothing.
    ''' </summary>
    Public Sub CommitPendingChanges() Implements Unique.Framework.MetaAssoc.Client.IMetaEditControl.CommitPendingChanges
        Me.MultiModelEditControl1?.CommitPendingChanges()
    End Sub
End Class
