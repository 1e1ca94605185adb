' Edits one switch sync project and hosts its tool windows as MDI children, all driven by ribbon
' tools that GetSettings registers and ManageCustomActions dispatches. Project data is read from
' row 0 of the details form's model DataSet and from the AMC grid: the project GUID, switch,
' switch type and action. Most child forms are created on first use and cached in fields; a few
' are rebuilt on each click. Syncs start in one of two ways: SyncNow runs the script dialog, and
' the file and report paths build StartSyncArgs through prompts and then run SyncFromFileProcess.
' m_switchChanged is set when the switch cell changes and cleared by SaveAll, and while it is set
' every ribbon action is refused.
Imports Unique.DTO.Table.SwitchSyncProject
Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.SqlServer.MessageBox
Imports Newtonsoft.Json
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.Common.Helpers.SwitchSync
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Helpers
Imports Unique.CAIRS.Common.Schema.SwitchSyncProject
Imports Unique.CoreBase.DTO.Transfer
Imports CAIRS.ControlUtilities.UltraToolbar

Partial Public Class Frm_SwitchSyncProjectMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Set by the constructor. When it is not Nothing, it is passed to LoadAndPrepareScriptData,
    ''' and InitializeScriptDialogForm passes False instead of True for the dialog's two flags.
    ''' </summary>
    Private m_SingleSetSyncNum As String
    ''' <summary>
    ''' Created by ShowAssociation and reused until it is disposed and cleared after a switch type
    ''' change; SaveAll passes it to SaveStandardDataForm, even when it is Nothing.
    ''' </summary>
    Private m_Frm_SwitchSyncProjectAssociationDetails As Frm_SwitchSyncProjectAssociationDetails
    ''' <summary>
    ''' Declared WithEvents so that ReloadRequest is handled below; ShowViewResults replaces it on
    ''' every call.
    ''' </summary>
    Private WithEvents m_Frm_SwitchSyncProjectSyncResults As Frm_SwitchSyncProjectSyncResults
    ''' <summary>
    ''' Cached only after LoadData reports data; otherwise it is reset to Nothing so the next click
    ''' tries the load again.
    ''' </summary>
    Private m_Frm_SwitchSyncProjectLogDetails As Frm_SwitchSyncProjectLogDetails
    ''' <summary>
    ''' Follows the same load-or-reset pattern as the log form; SaveAll saves it only if it was ever
    ''' created.
    ''' </summary>
    Private m_Frm_SwitchSyncProjectScriptArgs As Frm_SwitchSyncProjectScriptArgs
    ''' <summary>
    ''' Set to True when the user picks another switch and back to False only at the end of a
    ''' successful SaveAll; while True, ManageCustomActions shows a save warning instead of running
    ''' any tool.
    ''' </summary>
    Private m_switchChanged As Boolean
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType

    ''' <summary>
    ''' GetSettings is called without a switch type, so the type defaults to the enum's zero value
    ''' and decides whether the Script Arguments tool is added.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, singleSetSync As String)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SwitchSyncProject, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
        m_SingleSetSyncNum = singleSetSync
    End Sub

    ''' <summary>
    ''' Supplies the general details form that the base class shows and saves, and passes it the
    ''' same delete delegate.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New Frm_SwitchSyncProjectGeneralDetails(m_deleteFunction)
    End Function

    ''' <summary>
    ''' Tool keys that GetSettings registers, ManageCustomActions switches on and
    ''' filterDisplayByActionType enables or disables; a key renamed in one place stops matching in
    ''' the others.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewAssociation As String = "ViewAssociation"
        Public Const ImportAssociation As String = "ImportAssociation"
        Public Const ExportAssociation As String = "ExportAssociation"
        Public Const ViewDetails As String = "ViewDetails"
        Public Const SyncNow As String = "SyncNow"
        Public Const ViewSwitchSyncLog As String = "ViewSwitchSyncLog"
        Public Const ViewScriptAssociation As String = "ViewScriptAssociation"
        Public Const ViewResults As String = "ViewResults"
        Public Const SyncFromFile As String = "SyncFromFile"
        Public Const ResyncFromExistingReport As String = "ResyncFromExistingReport"
        Public Const CancelLastSubmittedSync As String = "CancelLastSubmittedSync"
        Public Const ClearSyncLog As String = "ClearSyncLog"
        Public Const ShowSwitchDumpData As String = "ShowSwitchDumpData"
        Public Const Recurrence As String = "Recurrence"
    End Class

    ''' <summary>
    ''' Builds three ribbon groups, captioned "Show", "Synchronize" and "Report";
    ''' filterDisplayByActionType finds tools by these captions, so they must stay in step.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long, Optional ByVal switchType As Unique.DTO.Table.Switch.SwitchType = Nothing) As ToolHelper
        Dim tHelper As New ToolHelper("Import", displayOption)
        tHelper.FormDisplayOptions = displayOption
        tHelper.BeginNewGroup()
        tHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Data_Sync_Center_24, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Script Arguments is added only when the given type equals NexGen, which depends on the
        ' value the constructor's default supplies.
        If switchType = Unique.DTO.Table.Switch.SwitchType.NexGen Then
            tHelper.AddStateButtonTool(CustomKeys.ViewScriptAssociation, "Script Arguments", My.Resources.Images.Script_Assoc_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        End If
        ' A segmented state button: clicking its main part sends ViewAssociation, and its
        ' drop-down holds Import and Export.
        Dim mpasTool As PopupMenuTool = tHelper.AddPopupMenuTool(CustomKeys.ViewAssociation, "Association", My.Resources.Images.Associations_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
        tHelper.AddToolToPopupMenu(mpasTool, CustomKeys.ImportAssociation, "Import Settings", My.Resources.Images.Import_Setting_32, Nothing)
        tHelper.AddToolToPopupMenu(mpasTool, CustomKeys.ExportAssociation, "Export Settings", My.Resources.Images.Export_Setting_32, Nothing)
        tHelper.AddButtonTool(CustomKeys.Recurrence, "Recurrence", My.Resources.Images.Sync_Recurrence_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ' The sync log tool follows the same pattern: the main part opens the log, and the
        ' drop-down holds the cancel and clear commands.
        Dim syncLogPopupTool As PopupMenuTool = tHelper.AddPopupMenuTool(CustomKeys.ViewSwitchSyncLog, "Switch Sync Log", My.Resources.Images.Sync_Log_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
        tHelper.AddToolToPopupMenu(syncLogPopupTool, CustomKeys.CancelLastSubmittedSync, "Cancel Last Submitted Sync", My.Resources.Images.delete_16, Nothing)
        tHelper.AddToolToPopupMenu(syncLogPopupTool, CustomKeys.ClearSyncLog, "Clear Sync Log", My.Resources.Images.delete_16, Nothing)
        tHelper.FinishNewGroup("Show", "Show", False)

        tHelper.BeginNewGroup()
        tHelper.AddButtonTool(CustomKeys.SyncNow, "Sync Now", My.Resources.Images.Go_24, RibbonToolSize.Large, False, Nothing, False, True, -1)
        tHelper.AddButtonTool(CustomKeys.SyncFromFile, "Sync From File", My.Resources.Images.Sync_from_File_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        tHelper.AddButtonTool(CustomKeys.ResyncFromExistingReport, "Resync From Existing Report", My.Resources.Images.Sync_Redo_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        tHelper.FinishNewGroup("Synchronize", "Synchronize", False)
        tHelper.BeginNewGroup()
        tHelper.AddStateButtonTool(CustomKeys.ViewResults, "Sync Results", My.Resources.Images.Sync_Results_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        tHelper.AddStateButtonTool(CustomKeys.ShowSwitchDumpData, "Switch Report Data", My.Resources.Images.Data_Sync_Center_24, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tHelper.FinishNewGroup("Report", "Report", False)

        Return tHelper
    End Function

    ''' <summary>
    ''' Routes each ribbon click to its handler, but only for a saved record whose switch has not
    ''' been changed since the last save.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        ' An action key of INSERT.BEGIN means the record has never been saved; neither it nor a
        ' pending switch change has a project GUID or script data the tools can safely rely on.
        If m_switchChanged OrElse m_frmDetails.ModelState.ActionKey = "SwitchSyncProject.INSERT.BEGIN" Then
            DisplayMessage.ShowMessage(Me, "This record must be saved before you can continue", "Save Needed", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
        Else
            ' Keys not listed here, such as group captions, fall through and do nothing.
            Select Case e.Tool.Key
                Case CustomKeys.ViewDetails
                    ShowGeneralDetails()
                Case CustomKeys.ViewScriptAssociation
                    ShowScriptAssociations()
                Case CustomKeys.ViewAssociation
                    ShowAssociation(True)
                Case CustomKeys.ImportAssociation
                    ImportSettigns()
                Case CustomKeys.ExportAssociation
                    ExportSettings()
                Case CustomKeys.SyncNow
                    SyncNow()
                Case CustomKeys.SyncFromFile
                    ShowSyncFromFile()
                Case CustomKeys.ViewSwitchSyncLog
                    ShowSwitchSyncLog()
                Case CustomKeys.ViewResults
                    ShowViewResults()
                Case CustomKeys.Recurrence
                    ShowRecurrenceMainForm()
                Case CustomKeys.ResyncFromExistingReport
                    ResyncFromExistingReports()
                Case CustomKeys.CancelLastSubmittedSync
                    CancelLastSubmittedSync()
                Case CustomKeys.ClearSyncLog
                    ClearSyncLog()
                Case CustomKeys.ShowSwitchDumpData
                    ShowSwitchDumpData()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens a new, uncached recurrence window for this project on each click.
    ''' </summary>
    Public Sub ShowRecurrenceMainForm()
        Dim uidSyncProject As Guid = Nothing

        ' Project GUID from row 0 of the model DataSet; ObjectToGuid is given Nothing as its
        ' fallback.
        uidSyncProject = GuidHelper.ObjectToGuid(CType(Me.FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Fields.GUID.ToString()),
                                        Nothing)

        Dim frmRecurMain As New Frm_RecurrenceMain(uidSyncProject)
        frmRecurMain.Show()
    End Sub

    Private m_frmSwitchSyncFullReportDetail As FrmSwitchSyncFullReportDetail


    ''' <summary>
    ''' Keeps at most one report data window: any earlier one is closed before a new one opens for
    ''' the current switch and action.
    ''' </summary>
    Private Sub ShowSwitchDumpData()
        ' The warning is taken from the last sync log before the window is built, so the window
        ' shows it from the start.
        Dim warningMessage As String = LoadShowResultsWarning()

        If m_frmSwitchSyncFullReportDetail IsNot Nothing Then
            m_frmSwitchSyncFullReportDetail.Close()
        End If

        ' The DTO is built from the details DataSet, so it reflects what that form holds now.
        Dim dtoProject As Unique.DTO.Table.SwitchSyncProject.DTOBasic = SyncDataHelper.GetSyncProjectDTO(m_frmDetails.DataSetInModel)
        m_frmSwitchSyncFullReportDetail = New FrmSwitchSyncFullReportDetail()
        m_frmSwitchSyncFullReportDetail.WarningMessage = warningMessage
        m_frmSwitchSyncFullReportDetail.ShowDetail(Me)
        ' Loading starts after ShowDetail, so the window is already visible while data arrives.
        m_frmSwitchSyncFullReportDetail.LoadDataAsync(dtoProject.SwitchGUID, dtoProject.Action)


    End Sub

#Region "General Details Tab"
    ''' <summary>
    ''' A new project's switch type and action, which the window reads as numbers before a switch or an action is chosen,
    ''' and its hidden line ending start unset: their enums' zero value (EndOfLineCharacters: an unset value means CRLF).
    ''' </summary>
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        For Each field As Fields In {Fields.SwitchType, Fields.Action, Fields.End_Of_Line_Characters}
            m_frmDetails(field.ToString(), False, False) = 0
        Next
    End Sub

    ''' <summary>
    ''' After each successful details load, hooks cell edits and applies the visibility rules for
    ''' the stored action.
    ''' </summary>
    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        MyBase.ShowFormAfterDetailsLoadedSuccessfully()
        ' The handler is removed before it is added so that repeated loads never attach it twice;
        ' removing a handler that is not attached does nothing in VB.
        RemoveHandler m_frmDetails.amcDetails.TheGrid.AfterCellUpdate, AddressOf amcDetails_AfterCellUpdate
        AddHandler m_frmDetails.amcDetails.TheGrid.AfterCellUpdate, AddressOf amcDetails_AfterCellUpdate

        ' The cast needs a non-null Action; new records get 0 from
        ' ShowForm_SetOtherDefaultFieldValues, so they pass this point.
        Dim syncAction As SwitchSyncAction = CType(AMC.TheGrid.Rows(0).Cells(Fields.Action.ToString()).Value, SwitchSyncAction)

        filterDisplayByActionType(syncAction)
    End Sub

    Private Sub ShowGeneralDetails()
        Me.ShowDetailsFromRibbon()
        'This is needed because he onmdi child activating the vista menu addin resets the dock value
        If m_frmDetails.Dock <> DockStyle.Fill Then m_frmDetails.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Reacts to edits of two cells: a new switch reloads the script drop-down and the switch type,
    ''' and a new action reapplies filterDisplayByActionType.
    ''' </summary>
    Private Sub amcDetails_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs)
        If e.Cell.Column.Key = Fields.SwitchGUID.ToString Then
            ' The controller fills the hashtable with "SwitchType" and a "DataSet" of script
            ' choices for the chosen switch.
            Dim ms As New ModelState("SwitchSyncProject.SELECT.GetScriptDropDownForSwitch")
            ms.HashTable.Add("SwitchGUID", e.Cell.Value)
            WinController.TransferControl(ms)
            ' If no SwitchType comes back, CInt(Nothing) gives 0.
            Dim st As Integer = CInt(ms.HashTable("SwitchType"))
            ' A cached association form was built for the old switch type, so it is dropped here
            ' and ShowAssociation rebuilds it with the new type.
            If st <> CInt(AMC.TheGrid.Rows(0).Cells(Fields.SwitchType.ToString).Value) Then
                If m_Frm_SwitchSyncProjectAssociationDetails IsNot Nothing Then
                    m_Frm_SwitchSyncProjectAssociationDetails.Dispose()
                    m_Frm_SwitchSyncProjectAssociationDetails = Nothing
                End If
            End If
            'switchtpe
            AMC.TheGrid.Rows(0).Cells(Fields.SwitchType.ToString).Value = st

            ' The old script drop-down table is removed before the merge; otherwise the new
            ' switch's scripts would merge into the previous switch's list.
            Dim dsScriptDropDowns As DataSet = DirectCast(ms.HashTable("DataSet"), DataSet)
            With AMC.DisplayData
                Dim sName As String = Displays.DropDownTableName(Fields.ScriptGUID.ToString)
                If .Tables.Contains(sName) Then
                    .Tables.Remove(sName)
                End If
                .Merge(dsScriptDropDowns)
                Dim d As New Displays
                d.SetExtendedProperties(dsScriptDropDowns, AMC.TheGrid, False, 0, False, Nothing, 0)
                ' The script selected earlier belongs to the previous switch, so it is cleared to
                ' Guid.Empty.
                AMC.TheGrid.Rows(0).Cells(Fields.ScriptGUID.ToString).Value = Guid.Empty
            End With
            ' This blocks the ribbon until SaveAll stores the new switch.
            m_switchChanged = True
        ElseIf e.Cell.Column.Key = Fields.Action.ToString() Then
            Dim syncAction As SwitchSyncAction = CType(AMC.TheGrid.Rows(0).Cells(Fields.Action.ToString()).Value, SwitchSyncAction)

            filterDisplayByActionType(syncAction)
        End If


    End Sub


    ''' <summary>
    ''' Run_Script_Only hides the DataFilter and ScriptDisplayAdvancedOptions columns and disables
    ''' the Report group, Association, Sync From File and Resync; any other action shows and enables
    ''' them again. Sync Now and the sync log are enabled for every action.
    ''' </summary>
    Private Sub filterDisplayByActionType(ByVal actionType As SwitchSyncAction)
        If actionType = SwitchSyncAction.Run_Script_Only Then
            AMC.TheGrid.Rows(0).Cells(Fields.DataFilter.ToString()).Column.Hidden = True
            AMC.TheGrid.Rows(0).Cells(Fields.ScriptDisplayAdvancedOptions.ToString()).Column.Hidden = True


            ' Group names must match the captions passed to FinishNewGroup in GetSettings.
            ToolHelper.EnableRibbonActionsByGroup("Report", False)
            ToolHelper.EnableToolItemInGroup("Show", CustomKeys.ViewAssociation, False)
            ToolHelper.EnableToolItemInGroup("Synchronize", CustomKeys.SyncFromFile, False)
            ToolHelper.EnableToolItemInGroup("Synchronize", CustomKeys.ResyncFromExistingReport, False)

        Else
            AMC.TheGrid.Rows(0).Cells(Fields.DataFilter.ToString()).Column.Hidden = False
            AMC.TheGrid.Rows(0).Cells(Fields.ScriptDisplayAdvancedOptions.ToString()).Column.Hidden = False

            ToolHelper.EnableRibbonActionsByGroup("Report", True)
            ToolHelper.EnableToolItemInGroup("Show", CustomKeys.ViewAssociation, True)
            ToolHelper.EnableToolItemInGroup("Synchronize", CustomKeys.SyncFromFile, True)
            ToolHelper.EnableToolItemInGroup("Synchronize", CustomKeys.ResyncFromExistingReport, True)


        End If
    End Sub
#End Region

#Region "Script Associations Tab"
    ''' <summary>
    ''' Leaving and re-entering the maximized state makes a newly shown child lay out at full size;
    ''' the form is left alone when it is not maximized.
    ''' </summary>
    Private Sub ResizeForm()
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Creates and loads the script arguments form on first use; if it has no data, the form is
    ''' discarded and the General tab is shown instead.
    ''' </summary>
    Private Sub ShowScriptAssociations()
        If m_Frm_SwitchSyncProjectScriptArgs Is Nothing Then
            m_Frm_SwitchSyncProjectScriptArgs = New Frm_SwitchSyncProjectScriptArgs
            With m_Frm_SwitchSyncProjectScriptArgs
                .FormDisplayOption = FormDisplayOption
                .MdiParent = Me
                Dim hasData As Boolean = .LoadDetails(Guid.Empty)
                If hasData Then
                    ShowSubForm(m_Frm_SwitchSyncProjectScriptArgs)
                    ResizeForm()
                Else
                    m_Frm_SwitchSyncProjectScriptArgs = Nothing
                    Me.ShowGeneralDetails()
                End If
            End With
        Else
            ShowSubForm(m_Frm_SwitchSyncProjectScriptArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds the association form lazily for the current action and switch type. Import and export
    ''' call it with doShow False, only to make sure the form and its data exist.
    ''' </summary>
    Private Sub ShowAssociation(Optional ByVal doShow As Boolean = True)
        If m_Frm_SwitchSyncProjectAssociationDetails Is Nothing Then
            Dim drw As DataRow = CType(Me.FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)
            Dim switchType As Object = drw(Fields.SwitchType.ToString())
            Dim action As Object = drw(Fields.Action.ToString())
            Dim switchGUID As Guid = GuidHelper.ObjectToGuid(drw(Fields.SwitchGUID.ToString()))

            ' GetInsertBeginActionKey throws for actions it does not map, and CByte requires a
            ' numeric switch type from 0 to 255.
            m_Frm_SwitchSyncProjectAssociationDetails = New Frm_SwitchSyncProjectAssociationDetails(GetInsertBeginActionKey(), m_deleteFunction, CByte(switchType), action)

            With m_Frm_SwitchSyncProjectAssociationDetails
                .FormDisplayOption = FormDisplayOption
                .MdiParent = Me
                ' The association data is loaded for the project row's switch.
                .LoadDetails(Guid.Empty, switchGUID)

            End With
        End If
        If doShow Then
            ShowSubForm(m_Frm_SwitchSyncProjectAssociationDetails)
            ResizeForm()
        End If
    End Sub

    ''' <summary>
    ''' Writes the association form's saved table to a user-chosen file with SerializeBinary;
    ''' ImportSettigns reads the same format back.
    ''' </summary>
    Private Sub ExportSettings()
        ShowAssociation(False)
        Dim dtAssoc As DataTable = m_Frm_SwitchSyncProjectAssociationDetails.SavedAssocations
        ' Only Nothing counts as no settings; a table with zero rows is still written.
        If dtAssoc Is Nothing Then
            DisplayMessage.ShowMessage(Me, "No settings to export", "", ExceptionMessageBoxSymbol.Question, ExceptionMessageBoxButtons.OK)
            Exit Sub
        End If
        Dim fileDialog As SaveFileDialog = New SaveFileDialog()
        fileDialog.AddExtension = True
        fileDialog.OverwritePrompt = True
        fileDialog.Filter = "*.xml (Xml Files)|*.xml"
        If fileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim se As Serialize = New Serialize()
        Dim outBytes() As Byte = se.SerializeBinary(dtAssoc)

        ' FileMode.Create truncates any existing file; overwrite confirmation has already come
        ' from the dialog.
        Using fs As FileStream = New FileStream(fileDialog.FileName, FileMode.Create)
            fs.Write(outBytes, 0, outBytes.Length)
        End Using

        DisplayMessage.ShowMessage("Export Complete!", MsgBoxStyle.OkOnly, Nothing)
    End Sub


    ''' <summary>
    ''' Loads a table written by ExportSettings, drops any default values that do not fit this
    ''' switch, rebinds every row to this project as a new record and hands the table to the
    ''' association form.
    ''' </summary>
    Private Sub ImportSettigns()
        ShowAssociation(False)
        Dim fileDialog As OpenFileDialog = New OpenFileDialog()
        fileDialog.Filter = "*.xml (Xml Files)|*.xml"
        If fileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim file As FileInfo = New FileInfo(fileDialog.FileName)
        ' The upper bound is Length - 1, so the array holds exactly Length bytes; CInt limits
        ' files to Integer range.
        Dim fileBytes(CInt(file.Length - 1)) As Byte
        Using fs As FileStream = New FileStream(fileDialog.FileName, FileMode.Open, FileAccess.Read)
            fs.Read(fileBytes, 0, fileBytes.Length)
        End Using

        Dim se As Serialize = New Serialize()
        ' The binder admits only the DataTable type while deserializing.
        Dim loadedData As DataTable = DirectCast(se.DeserializeBinary(fileBytes, New AllowedTypesBinder(GetType(DataTable))), DataTable)

        Dim guidStr As Object = CType(Me.FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Fields.GUID.ToString())
        For x As Integer = 0 To loadedData.Rows.Count - 1
            ' Only non-null defaults are checked. A default is kept when it parses as a GUID found
            ' in the ValueKEY column of the drop-down table named after the row's
            ' InternalColumnName, and it is set to DBNull when the GUID is absent.
            If Not loadedData.Rows(x)(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString()) Is DBNull.Value Then
                Dim selectedDisplayName As String = loadedData.Rows(x)(SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString).ToString
                Dim displayName As String = Displays.DropDownTableName(selectedDisplayName)
                Dim idToSet As Guid = Guid.Empty
                Try
                    ' A non-GUID default raises FormatException, which leaves idToSet empty, so
                    ' that row's default skips the lookup below and stays as imported.
                    idToSet = New Guid(loadedData.Rows(x)(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString()).ToString())
                Catch ex As FormatException
                    'GNB-1698 Allowing port with a missing Device Name to be Imported Works Around a bug that causes this condition.  This has been fixed in a different update so this has not been fixed here
                End Try
                If idToSet <> Guid.Empty Then
                    If m_Frm_SwitchSyncProjectAssociationDetails.DataSetInModel.Tables.Contains(displayName) AndAlso
                 m_Frm_SwitchSyncProjectAssociationDetails.DataSetInModel.Tables(displayName).Select("ValueKEY" & "='" & idToSet.ToString() & "'").Length > 0 Then
                        'Do nothing                    
                    Else
                        loadedData.Rows(x)(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString()) = DBNull.Value
                    End If
                End If
            End If
            ' Each row gets a fresh GUID and this project's GUID, so imported rows never reuse the
            ' exporting project's keys.
            loadedData.Rows(x)(SwitchSyncFieldAssociation.Fields.GUID.ToString()) = Guid.NewGuid()
            loadedData.Rows(x)(SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID.ToString()) = guidStr
            ' SetAdded works only on Unchanged rows, so AcceptChanges runs first; the rows end in
            ' the Added state and are inserted on save.
            loadedData.Rows(x).AcceptChanges()
            loadedData.Rows(x).SetAdded()
        Next
        m_Frm_SwitchSyncProjectAssociationDetails.SavedAssocations = loadedData

        DisplayMessage.ShowMessage("Import Complete!", MsgBoxStyle.OkOnly, Nothing)
    End Sub
#End Region

#Region "Sync From File"
    ''' <summary>
    ''' Turns the exception from ThrowErrorIfUnableToStartSync into a warning message and a False
    ''' result.
    ''' </summary>
    Private Function CanRunSync(dtoProject As Unique.DTO.Table.SwitchSyncProject.DTOBasic) As Boolean
        Try
            SyncDataHelper.ThrowErrorIfUnableToStartSync(dtoProject)
            Return True
        Catch ex As Exception
            DisplayMessage.ShowMessage(Me, ex.Message, "Wait", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validates the project, prepares the scripts and lets the user confirm them in a dialog. It
    ''' then logs the sync, submits it to the web service when the dialog asks for that, and shows
    ''' progress.
    ''' </summary>
    Private Sub SyncNow()
        Dim args = New StartSyncArgs
        args.DTOProject = SyncDataHelper.GetSyncProjectDTO(m_frmDetails.DataSetInModel)
        If Not CanRunSync(args.DTOProject) Then
            Return
        End If

        ' reqData carries the scripts DataSet and the RequestGuid shared by the log entry and the
        ' web request.
        Dim reqData = SyncDataHelper.LoadAndPrepareScriptData(args.DTOProject, m_SingleSetSyncNum)
        Dim frm As FrmSwitchScriptDialog
        frm = InitializeScriptDialogForm(reqData.Data, args)
        ' Any answer other than Yes leaves without logging anything.
        If frm.ShowDialog(Me) = DialogResult.Yes Then
            Dim dumpRange As String = FindDumpRangeParameter(frm, args.DTOProject.SwitchType, args.DTOProject.Action)
            ' The log entry is written before the web request, which sends args.SyncLogGuid as
            ' read at that point.
            SyncDataHelper.InsertSyncLogMain(args, dumpRange, "Sync from Schedule", reqData.RequestGuid)
            If frm.IsWebRequest Then
                ' WaitForScript is False, so the request is submitted without waiting for the
                ' script to finish.
                Dim ms As New ModelState("SwitchRequest.UPDATE.NEWASIWEBSERVICEREQUEST")
                ms.HashTable("RequestId") = reqData.RequestGuid
                ms.HashTable("WaitForScript") = False
                ms.HashTable("IsSwitchSyncRequest") = args.SyncLogGuid
                WinController.TransferControl(ms)
                If ms.HashTable.ContainsKey("AsiWebServiceResponse") Then
                    Dim resp = DirectCast(ms.HashTable("AsiWebServiceResponse"), Unique.ASI.Models.ScriptReturnData)
                    ' A JSON-serialized exception returned by the service is rethrown and escapes
                    ' this method; a null result means no error was reported.
                    Dim responseEx As Exception = JsonConvert.DeserializeObject(Of Exception)(resp.SwitchException)
                    If responseEx IsNot Nothing Then
                        Throw responseEx
                    End If
                Else
                    ' A missing response key also escapes as an exception, before progress is
                    ' shown.
                    Throw New Exception("A response from the ASI Web Service could not be found.  Please contact Contoso Telecom for further assistance.")
                End If
            End If

            ' Progress is shown for both the web and non-web paths once the dialog has been
            ' accepted.
            SyncFromFileProcess.ShowSyncProgress(args.SyncLogGuid)
        End If
    End Sub

    ''' <summary>
    ''' Builds the script dialog in single-set or full mode and hides the bookkeeping columns of the
    ''' script band and of the parameter band.
    ''' </summary>
    Private Function InitializeScriptDialogForm(dsScriptsToRun As DataSet, args As StartSyncArgs) As FrmSwitchScriptDialog
        Dim frm As FrmSwitchScriptDialog
        If m_SingleSetSyncNum IsNot Nothing Then
            frm = New FrmSwitchScriptDialog(dsScriptsToRun, args.DTOProject.SwitchGUID, Guid.Empty, Guid.Empty, False, False, True) With {
                .DefaultQueueName = WpfSwitch.SyncQueueName
            }

        Else
            frm = New FrmSwitchScriptDialog(dsScriptsToRun, args.DTOProject.SwitchGUID, Guid.Empty, Guid.Empty, True, True, True) With {
                .DefaultQueueName = WpfSwitch.SyncQueueName
            }
        End If

        Displays.HideColumns(frm.ScriptParameters1.ScriptParametersGrid, {SwitchScriptMain.Fields.SwitchGUID.ToString(),
                                             SwitchScriptMain.Fields.GUID.ToString(),
                                             SwitchScriptMain.Fields.SearchGUID.ToString(),
                                             SwitchScriptMain.Fields.SearchName.ToString(),
                                             SwitchScriptMain.Fields.CreatedBy.ToString(),
                                             SwitchScriptMain.Fields.CreatedOn.ToString(),
                                             SwitchScriptMain.Fields.ModifiedBy.ToString(),
                                             SwitchScriptMain.Fields.ModifiedOn.ToString(),
                                             SwitchScriptMain.Fields.Seq.ToString(),
                                             SwitchScriptMain.Fields.ScriptReqStatus.ToString(),
                                             SwitchScriptMain.Fields.ScriptParameters.ToString(),
                                             SwitchScriptMain.Fields.IgnoreDelayEndTime.ToString(),
                                             SwitchScriptMain.Fields.IgnoreDelayEndTime.ToString()})
        ' Band 1 is the child parameter band of the grid.
        Displays.HideColumns(frm.ScriptParameters1.ScriptParametersGrid, 1, {SwitchScriptParameter.Fields.ParameterSequence.ToString(),
                                                            SwitchScriptParameter.Fields.ScriptParameterArgType.ToString(),
                                                            SwitchScriptParameter.Fields.ScriptParameterInputType.ToString(),
                                                            SwitchScriptParameter.Fields.ScriptListDefault.ToString(),
                                                            SwitchScriptParameter.Fields.ScriptListBltValues.ToString(),
                                                             SwitchScriptParameter.Fields.ValueInput2.ToString(),
                                                             SwitchScriptParameter.Fields.ValueInput1.ToString(),
                                                             SwitchScriptParameter.Fields.RestrictToSwitchAtInitializationDrivenByDataFilter.ToString(),
                                                             SwitchScriptParameter.Fields.RestrictToSwitchBasedOnArgFrom.ToString(),
                                                             SwitchScriptParameter.Fields.CreatedOn.ToString(),
                                                             SwitchScriptParameter.Fields.ScriptGUID.ToString()})
        Return frm
    End Function

    ''' <summary>
    ''' Returns "" unless the switch type is 2 and the sync type is 4. Otherwise it scans parameter
    ''' rows in table order, matching names without regard to case. Example: DumpRangeStart "100"
    ''' followed by DumpRangeEnd "200" gives "100&amp;&amp;200". If the End row comes first, it
    ''' gives "&amp;&amp;200", which the Start row then overwrites with "100".
    ''' </summary>
    Private Function FindDumpRangeParameter(ByVal dialogfrm As FrmSwitchScriptDialog, ByVal SwitchType As Integer, ByVal SyncType As Integer) As String
        Dim strDumpRange As String = ""
        If SwitchType <> 2 Then
            Return strDumpRange
        ElseIf SyncType <> 4 Then
            Return strDumpRange
        Else
            Dim dtParams As DataTable = dialogfrm.ScriptParameters1.ScriptsAndParams.Tables("SwitchScriptParameter")
            If dtParams.Rows.Count > 0 Then
                For Each rw As DataRow In dtParams.Rows
                    If UCase(rw(SwitchScriptParameter.Fields.ParameterName.ToString).ToString) = UCase("DumpRange") Then
                        strDumpRange = Trim(rw("Value").ToString)
                    ElseIf UCase(rw(SwitchScriptParameter.Fields.ParameterName.ToString).ToString) = UCase("DumpRangeStart") Then
                        strDumpRange = Trim(rw("Value").ToString)
                    ElseIf UCase(rw(SwitchScriptParameter.Fields.ParameterName.ToString).ToString) = UCase("DumpRangeEnd") Then
                        Dim strDumpRangeEnd As String = Trim(rw("Value").ToString)
                        ' A blank end value leaves the start value unchanged.
                        If strDumpRangeEnd <> "" Then
                            strDumpRange = strDumpRange & "&&" & strDumpRangeEnd
                        End If
                    End If
                Next
            End If

            Return strDumpRange
        End If
    End Function

    ''' <summary>
    ''' Syncs from a user-chosen file of any type: validation, file pick and the GetStartSyncArgs
    ''' prompts come first, and any refusal or cancel stops before the file is read.
    ''' </summary>
    Private Sub ShowSyncFromFile()
        Dim dtoProject As Unique.DTO.Table.SwitchSyncProject.DTOBasic = SyncDataHelper.GetSyncProjectDTO(m_frmDetails.DataSetInModel)
        If Not CanRunSync(dtoProject) Then
            Return
        End If

        Dim outputDialog As OpenFileDialog = New OpenFileDialog()
        outputDialog.Filter = "*.* (All Files)|*.*"
        If outputDialog.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        Dim args As StartSyncArgs = GetStartSyncArgs()
        If args Is Nothing Then
            Return
        End If

        args.FileBytes = LoadFileContents(outputDialog.FileName)
        StartAsyncSyncFromFile(args, AddressOf SyncFromExistingCompleted)
    End Sub

    ''' <summary>
    ''' Reads the whole file into memory in one array sized from the stream length.
    ''' </summary>
    Private Function LoadFileContents(ByVal fileName As String) As Byte()
        Dim selectedFile As FileInfo = New FileInfo(fileName)
        Using fs As FileStream = selectedFile.OpenRead()
            Dim fileBytes(CInt(fs.Length) - 1) As Byte
            fs.Read(fileBytes, 0, CInt(fs.Length))
            Return fileBytes
        End Using
    End Function

    ''' <summary>
    ''' Same path as ShowSyncFromFile but with no file picked, so args.FileBytes is never assigned
    ''' here.
    ''' </summary>
    Private Sub ResyncFromExistingReports()
        Dim dtoProject As Unique.DTO.Table.SwitchSyncProject.DTOBasic = SyncDataHelper.GetSyncProjectDTO(m_frmDetails.DataSetInModel)
        If Not CanRunSync(dtoProject) Then
            Return
        End If

        Dim args As StartSyncArgs = GetStartSyncArgs()
        If args Is Nothing Then
            Return
        End If
        StartAsyncSyncFromFile(args, AddressOf SyncFromExistingCompleted)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, fills the DTO, then asks for the dump range and the advanced options
    ''' in that order; Nothing means the user backed out at some step.
    ''' </summary>
    Private Function GetStartSyncArgs() As StartSyncArgs

        Dim showSyncMessage As DialogResult = DisplayMessage.Show("This process could take several hours to complete.  Are you sure you want to continue?", "Continue Sync?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If showSyncMessage <> DialogResult.Yes Then
            Return Nothing
        End If

        Dim args As StartSyncArgs = New StartSyncArgs
        args.DTOProject = GetProjectData()
        If Not GetDumpRangeBeforeSync(args) Then
            Return Nothing
        End If
        If Not GetAdvancedParameters(args) Then
            Return Nothing
        End If
        Return args
    End Function

    ''' <summary>
    ''' Projects without advanced sync options pass straight through; otherwise a Nothing result
    ''' from the options dialog aborts the sync.
    ''' </summary>
    Private Function GetAdvancedParameters(ByVal args As StartSyncArgs) As Boolean
        If Not args.DTOProject.UseAdvancedSyncOptions Then
            Return True
        End If
        Dim advOpts As FrmSwitchSyncSelectAdvancedOptions = New FrmSwitchSyncSelectAdvancedOptions
        Dim options = advOpts.ShowSelectAdvancedParameters(args.DTOProject.GUID, args.SyncLogGuid)
        args.AdvancedParameters = options

        Return options IsNot Nothing
    End Function

    ''' <summary>
    ''' Uses a generic DataSet-to-DTO transfer rather than SyncDataHelper; First throws if the
    ''' DataSet yields no DTO.
    ''' </summary>
    Private Function GetProjectData() As Unique.DTO.Table.SwitchSyncProject.DTOBasic
        Dim xfer As New TransferFromDataSet(Of Unique.DTO.Table.SwitchSyncProject.DTOBasic)
        Dim dtos = xfer.TransferFromDataSet(m_frmDetails.DataSetInModel)
        Return dtos.First
    End Function


    ''' <summary>
    ''' Prompts only for NexGen projects with the TAPRO action, and stores "" for every other
    ''' project.
    ''' </summary>
    Private Function GetDumpRangeBeforeSync(ByVal args As StartSyncArgs) As Boolean
        args.DumpRange = String.Empty
        If args.DTOProject.SwitchType = Unique.DTO.Table.Switch.SwitchType.NexGen AndAlso args.DTOProject.Action = SwitchSyncAction.TAPRO Then
            ' The default text is a single space, so pressing OK unchanged returns " ", which
            ' trims to "" and means no range. Cancel, or clearing the box, returns "" and aborts
            ' the sync.
            args.DumpRange = InputBox("Enter additional parameters if desired for this report. For a range use the following format. <Number>&&&&<Number>", "SCSU, SBCSU, KCSU, TAPRO", Space(1))
            If String.IsNullOrEmpty(args.DumpRange) Then Return False
            args.DumpRange = Trim(args.DumpRange)
            ' "X" in either case also means no range.
            If UCase(args.DumpRange) = "X" Then
                args.DumpRange = ""
            End If
            If Not String.IsNullOrEmpty(args.DumpRange) Then
                Dim vrO As New CairsSwitchTranslateNumber
                ' A non-empty range must pass VerifyDumpRange for this switch, or the sync is
                ' aborted.
                Dim b = vrO.VerifyDumpRange(args.DTOProject.SwitchGUID, args.DumpRange)
                If b = False Then
                    Return False
                End If
            End If
        Else
            args.DumpRange = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds SyncFromFileProcess with SyncFromExistingCompleted as its completion callback and
    ''' runs it; only errors raised while starting are shown here.
    ''' </summary>
    Private Sub StartAsyncSyncFromFile(ByVal args As StartSyncArgs, ByVal scriptCompleteCallBack As SyncFromFileProcess.ProcessCompleteDelegate)
        Try
            Dim processSyncFromFile As SyncFromFileProcess = New SyncFromFileProcess(args, AddressOf SyncFromExistingCompleted)
            processSyncFromFile.Run()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' A null or empty message means success; otherwise the message is embedded in a failure
    ''' notice.
    ''' </summary>
    Private Sub SyncFromExistingCompleted(errorMessage As String)
        If String.IsNullOrEmpty(errorMessage) Then
            DisplayMessage.Show("Data sync completed! See the Sync Results tab for more information." & vbCrLf & vbCrLf & "Click Sync Results to see more information.", "Sync Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            DisplayMessage.Show("Data sync failed.  See the errors below: " & vbCrLf & vbCrLf & errorMessage & "." & vbCrLf & vbCrLf & "Click Sync Results to see more information.", "Sync completed with errors", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#Region "Cancel"
    ''' <summary>
    ''' Marks the project's latest sync log as cancelled by the user, after checking that it may
    ''' still be running and, if a script could be active, getting confirmation.
    ''' </summary>
    Private Sub CancelLastSubmittedSync()
        Dim dtoLastLog As Unique.DTO.Table.SwitchSyncLog.DTOBasic = SyncDataHelper.TryGetLastSyncLogDTO(Me.GuidFieldValue)

        ' Completed is the fallback status passed to GetSyncStatusFromLogDTO.
        Dim syncStatus As Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus = SyncDataHelper.GetSyncStatusFromLogDTO(dtoLastLog, Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Completed)
        If Not SyncDataHelper.CouldSyncBeRunning(syncStatus) Then
            DisplayMessage.Show("The last sync is not running.")
            Return
        End If

        ' Cancelling the log does not stop a request already on the switch, so the user must
        ' confirm with OK.
        If SyncDataHelper.CouldScriptBeRunning(dtoLastLog) Then
            Dim popupMessage As MsgBoxResult = DisplayMessage.ShowMessage("Warning.  Script may currently be running. Deleting this sync does not prevent the switch from running the request." & vbCrLf &
                                                                          "Select 'OK' to delete this sync. Select 'Cancel' to exit.", MsgBoxStyle.OkCancel, Nothing)
            If popupMessage <> MsgBoxResult.Ok Then Return
        End If

        Try
            ' The status update goes through the controller; a failure shows a message and
            ' execution continues.
            Using ms = New ModelState("SwitchSyncLog.UPDATE.SyncStatus")
                ms.HashTable.Add("GUID", dtoLastLog.GUID)
                ms.HashTable.Add("StatusCode", Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.CancelledByUser)
                WinController.TransferControl(ms)
            End Using
            MyBase.RefreshForm()
        Catch ex As Exception
            DisplayMessage.ShowMessage(Me, "Failed to cancel last submitted sync request", "Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
        End Try

        ' Progress is shown whether or not the status update succeeded.
        SyncFromFileProcess.ShowSyncProgress(dtoLastLog.GUID)
    End Sub

    ''' <summary>
    ''' Opens the log first so the user can see what will be removed, defaults the prompt to No, and
    ''' deletes every log for this project GUID only on Yes.
    ''' </summary>
    Private Sub ClearSyncLog()
        ShowSwitchSyncLog()
        Dim guidStr As Guid = GuidHelper.ObjectToGuid(CType(Me.FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Fields.GUID.ToString()), Nothing)
        Dim result As DialogResult = DisplayMessage.Show(Me, "This will clear all logs for this Switch Sync, even if they are in progress.  Are you sure you want to continue?", "Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            Using ms = New ModelState("SwitchSyncLog.DELETE.GetSyncStatusFromLog")
                ms.HashTable.Add("SwitchDataSync.SyncProjectGuid", guidStr)
                WinController.TransferControl(ms)
            End Using
            MyBase.RefreshForm()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Creates and loads the log form on first use; if it has no data, the form is discarded and
    ''' the General tab is shown. Any error appears in an error form instead of propagating.
    ''' </summary>
    Private Sub ShowSwitchSyncLog()
        Try
            If m_Frm_SwitchSyncProjectLogDetails Is Nothing Then
                m_Frm_SwitchSyncProjectLogDetails = New Frm_SwitchSyncProjectLogDetails
                With m_Frm_SwitchSyncProjectLogDetails
                    .MdiParent = Me
                    Dim hasLoadedData As Boolean = .LoadData(GuidHelper.ObjectToGuid(CType(FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Fields.GUID.ToString()), Nothing))
                    If hasLoadedData Then
                        ShowSubForm(m_Frm_SwitchSyncProjectLogDetails)
                        ResizeForm()
                    Else
                        m_Frm_SwitchSyncProjectLogDetails = Nothing
                        Me.ShowGeneralDetails()
                    End If
                End With
            Else
                ShowSubForm(m_Frm_SwitchSyncProjectLogDetails)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Maps the latest log status to the warning shown above results: Completed gives "",
    ''' CompletedWithErrors or Sync_Failed give failed, Cancelling or Cancelled give cancelled, the
    ''' NoResults fallback gives no completed sync, and any other status gives not complete.
    ''' </summary>
    Private Function LoadShowResultsWarning() As String

        Dim dtoLastLog As Unique.DTO.Table.SwitchSyncLog.DTOBasic = SyncDataHelper.TryGetLastSyncLogDTO(Me.GuidFieldValue)

        Dim syncStatus As Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus = SyncDataHelper.GetSyncStatusFromLogDTO(dtoLastLog, Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.NoResults)
        If syncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Completed Then
            Return String.Empty
        ElseIf syncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.CompletedWithErrors OrElse syncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Sync_Failed Then
            Return "The last sync failed to complete"
        ElseIf syncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Cancelling OrElse syncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.Cancelled Then
            Return "The last sync was cancelled."
        ElseIf syncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus.NoResults Then
            Return "Unable to locate a completed sync."
        End If
        Return "The last run sync is not complete"
    End Function


    ''' <summary>
    ''' Always rebuilds the results form so it reflects the latest log and the current
    ''' advanced-options setting.
    ''' </summary>
    Private Sub ShowViewResults()
        Dim warningMessage As String = LoadShowResultsWarning()

        'Dispose of the sync results form
        If m_Frm_SwitchSyncProjectSyncResults IsNot Nothing Then
            m_Frm_SwitchSyncProjectSyncResults.Close()
            m_Frm_SwitchSyncProjectSyncResults = Nothing
        End If

        'Show or Hide the Redo Button
        Dim showAllowSettingAdvOptionAndRedo As Boolean = False
        ' Each level is checked because the model may hold no DataSet, table or row; in each of
        ' those cases the flag stays False.
        Dim ds As DataSet = DirectCast(m_frmDetails.ValueInModelState("DataSet"), DataSet)
        If ds IsNot Nothing Then
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim drw As DataRow = ds.Tables(0).Rows(0)
                    showAllowSettingAdvOptionAndRedo = ConvHelper.TryBoolean(drw(Fields.Use_Advanced_Sync_Options.ToString()), False)
                End If
            End If
        End If

        ' Stops if this form was disposed while the old child was closing, since a child cannot be
        ' attached to it.
        If Me.IsDisposed Then
            Return
        End If

        m_Frm_SwitchSyncProjectSyncResults = New Frm_SwitchSyncProjectSyncResults(showAllowSettingAdvOptionAndRedo)
        ' MdiParent may only be set to a form that is an MDI container, so this must come before
        ' the With block.
        Me.IsMdiContainer = True

        With m_Frm_SwitchSyncProjectSyncResults
            .WarningMessage = warningMessage
            .FormDisplayOption = Me.FormDisplayOption
            .MdiParent = Me

            ' Both values come from the Action cell; GetUpdateActionKey throws for actions it does
            ' not map.
            .SyncUpdateAction = GetUpdateActionKey()
            .SyncAction = Me.GetSyncAction()

            .LoadDetails(m_frmDetails.GuidFieldValue, GuidHelper.ObjectToGuid(m_frmDetails.CurrentFieldValue(Fields.SwitchGUID.ToString(), True, False)))
        End With

        ShowSubForm(m_Frm_SwitchSyncProjectSyncResults)
        ResizeForm()
    End Sub

    ''' <summary>
    ''' The field is cleared first so that ShowViewResults does not close the form that raised the
    ''' event; that form is disposed only after its replacement is shown.
    ''' </summary>
    Private Sub m_Frm_SwitchSyncProjectSyncResults_ReloadRequest(ByVal sender As Object, ByVal e As EventArgs) Handles m_Frm_SwitchSyncProjectSyncResults.ReloadRequest
        Dim formToClose As Frm_SwitchSyncProjectSyncResults = m_Frm_SwitchSyncProjectSyncResults
        m_Frm_SwitchSyncProjectSyncResults = Nothing
        ShowViewResults()
        formToClose.Dispose()
    End Sub
#End Region


    ''' <summary>
    ''' Hides the base Save and always saves without closing.
    ''' </summary>
    Friend Shadows Sub Save()
        SaveAll(False)
    End Sub

    ''' <summary>
    ''' Saves the details, association and script argument forms in that order and stops at the
    ''' first failure, leaving m_switchChanged set so the ribbon stays blocked.
    ''' </summary>
    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean
        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            End If
        End If
        If Not SaveStandardDataForm(m_Frm_SwitchSyncProjectAssociationDetails) Then
            Return False
        End If
        If m_Frm_SwitchSyncProjectScriptArgs IsNot Nothing Then
            If Not m_Frm_SwitchSyncProjectScriptArgs.SaveDetails(True, False) Then
                Return False
            End If
        End If
        ' InitCallBack runs only after every save has succeeded.
        InitCallBack()
        If closeAfterSave Then
            Me.Close()
        End If
        m_switchChanged = False
        Return True
    End Function

    ''' <summary>
    ''' Created on first read from the current action's INSERT.BEGIN key and transferred once;
    ''' assigning Nothing makes the next read build it again.
    ''' </summary>
    Private m_InsertBeginModelState As ModelState = Nothing
    Public Property InsertBeginModelState As ModelState
        Get
            If m_InsertBeginModelState Is Nothing Then
                m_InsertBeginModelState = New ModelState(Me.GetInsertBeginActionKey())
                WinController.TransferControl(m_InsertBeginModelState, Me, True)
            End If
            Return m_InsertBeginModelState
        End Get
        Set(value As ModelState)
            m_InsertBeginModelState = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the project's action to the INSERT.BEGIN key of the entity that action syncs. DBNull
    ''' and unmapped actions, such as Run_Script_Only or TAPRO, throw InvalidOperationException.
    ''' </summary>
    Private Function GetInsertBeginActionKey() As String
        If IsDBNull(AMC.TheGrid.Rows(0).Cells(Fields.Action.ToString()).Value) Then
            Throw New InvalidOperationException("Unable to determine the action for this project")
        End If
        Select Case CType(AMC.TheGrid.Rows(0).Cells(Fields.Action.ToString()).Value, SwitchSyncAction)
            Case Is = SwitchSyncAction.Port
                Return "PortDetail.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Number_Plan
                Return "NumberPlan.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Number_Plan_Listing
                Return "NumberPlanListing.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Hunt_Group_Members
                Return "HuntGroupMember.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Configured_Sets
                Return "ConfiguredSetButtonDetails.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Feature_Key_Maps
                Return "FeatureKeyMapFeatureIndex.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Switch_Speed_Dial
                Return "SwitchSpeedDialGroupView.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Switch_Hunt_Group_Members
                Return "SwitchHuntGroupMember.INSERT.BEGIN"
            Case Is = SwitchSyncAction.Call_Pick_Up
                Return "CallPickUpGroupMember.INSERT.BEGIN"
            Case Else
                Throw New InvalidOperationException("Unable to determine the action for this project")
        End Select
    End Function


    ''' <summary>
    ''' The same mapping to UPDATE.PerformSync keys, with keys used exactly as written; DBNull and
    ''' unmapped actions throw.
    ''' </summary>
    Private Function GetUpdateActionKey() As String
        If IsDBNull(AMC.TheGrid.Rows(0).Cells(Fields.Action.ToString()).Value) Then
            Throw New InvalidOperationException("Unable to determine the action for this project")
        End If
        Select Case Me.GetSyncAction()
            Case Is = SwitchSyncAction.Port
                Return "PortDetail.UPDATE.PerformSync"
            Case Is = SwitchSyncAction.Number_Plan
                Return "NumberPlan.UPDATE.PerformSync"
            Case Is = SwitchSyncAction.Number_Plan_Listing
                Return "NumberPlanListing.UPDATE.PerformSync"
            Case Is = SwitchSyncAction.Hunt_Group_Members
                Return "HuntGroupMember.UPDATE.PerformSync"
            Case Is = SwitchSyncAction.Configured_Sets
                Return "ConfiguredSetButtonDetails.UPDATE.PerformSync"
            Case Is = SwitchSyncAction.Feature_Key_Maps
                Return "FeatureKeyMapFeatureIndex.UPDATE.PERFORMSYNC"
            Case Is = SwitchSyncAction.Switch_Speed_Dial
                Return "SwitchSpeedDialGroupView.UPDATE.PERFORMSYNC"
            Case Is = SwitchSyncAction.Switch_Hunt_Group_Members
                Return "SwitchHuntGroupMember.UPDATE.PerformSync"
            Case Is = SwitchSyncAction.Call_Pick_Up
                Return "CallPickUpGroupMember.UPDATE.PERFORMSYNC"
            Case Else
                Throw New InvalidOperationException("Unable to determine the action for this project")
        End Select
    End Function

    ''' <summary>
    ''' The cast throws on DBNull, so the key builders check for DBNull before calling this.
    ''' </summary>
    Private Function GetSyncAction() As SwitchSyncAction
        Return CType(AMC.TheGrid.Rows(0).Cells(Fields.Action.ToString()).Value, SwitchSyncAction)
    End Function

End Class
