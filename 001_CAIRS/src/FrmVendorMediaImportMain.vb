' Hosts the editor for one vendor media import project as a ribbon form. GetSettings defines the
' tool groups, and ManageCustomActions routes each tool click to one of three places: the detail
' form made by CreateDetailsForm, the rollback helpers, or the imported calls and charges list
' forms. Project checks and rollback send a ModelState request keyed by the project GUID from the
' details form through WinController.TransferControl, then read any answer back from its
' "ReturnValue" entry. Import and retry first save pending edits and only continue when the save
' succeeds. A single shared action group is created lazily and given to every instance.
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Menu.Resource
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Security
Imports Unique.Framework
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Framework.Extensions

Partial Public Class FrmVendorMediaImportMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' These keys link the tools added in GetSettings to the cases in ManageCustomActions. A key
    ''' changed in only one place makes the click fall through to the Case Else message.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewImportedActiveCalls As String = "ViewImportedActiveCalls"
        Public Const ViewImportedCharges As String = "ViewImportedCharges"

        Public Const ActionUploadFiles As String = "ActionUploadFiles"
        Public Const ActionImportFiles As String = "ActionImportFiles"
        Public Const ActionRetryFailedImports As String = "ActionRetryFailedImports"
        Public Const ActionRollBack As String = "ActionRollBack"
        Public Const ActionAddFiles As String = "ActionAddFiles"
        Public Const ActionCreateNewTemplate As String = "ActionCreateNewTemplate"
    End Class

#Region "Forms"
    ''' <summary>
    ''' Assigned in CreateDetailsForm and called directly by the import, retry, add-file and
    ''' template actions.
    ''' </summary>
    Private m_frmVendorMediaImportDetail As FrmVendorMediaImportDetail
    ''' <summary>
    ''' Both list forms are disposed and rebuilt each time their view is requested, so they never
    ''' show stale data.
    ''' </summary>
    Private m_frmActiveCalls As FrmVendorMediaImportedCallsListDetail
    Private m_frmOneTimeCharges As FrmVendorMediaImportedChargesListDetail
#End Region
    ''' <summary>
    ''' Shared by all instances of this form.
    ''' </summary>
    Private Shared m_actionGroup As Actions.VendorMediaImportProject

    ''' <summary>
    ''' The action group is created on the first call and reused after that, so every instance
    ''' passes the same object to the base class.
    ''' </summary>
    Private Shared Function GetActionGroup() As Actions.VendorMediaImportProject
        If m_actionGroup Is Nothing Then
            m_actionGroup = New Actions.VendorMediaImportProject()
        End If
        Return m_actionGroup
    End Function

#Region "Public Interface"
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetActionGroup and GetSettings are Shared because they run inside the MyBase.New
        ' argument list, where instance members cannot be used yet.
        MyBase.New(p_callBack, CAIRS.FrmVendorMediaImportMain.GetActionGroup(), GetSettings(), deleteFunction)
        'This call is required by designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub New()
        ' Both the callback and the delete delegate reach the base as Nothing here.
        MyBase.New(Nothing, CAIRS.FrmVendorMediaImportMain.GetActionGroup(), GetSettings(), Nothing)
        'This call is required by designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

    Private Shared Function GetSettings() As ToolHelper
        ' Tools added between a BeginNewGroup and FinishNewGroup pair go into that group, which
        ' FinishNewGroup then captions.
        Dim settings As New ToolHelper("Vendor Media Import", 0)
        With settings
            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.MediaImport_32)
            .AddStateButtonTool(CustomKeys.ViewImportedActiveCalls, "Imported Active Calls", My.Resources.Images.Active_Call_32)
            .AddStateButtonTool(CustomKeys.ViewImportedCharges, "Imported Charges", My.Resources.Images.E_S_Combined_32)
            .FinishNewGroup("Show", "Show")
            .BeginNewGroup()
            .AddButtonTool(CustomKeys.ActionImportFiles, "Import Now", My.Resources.Images.Sync_from_File_32)
            .AddButtonTool(CustomKeys.ActionRetryFailedImports, "Retry Failed Import", My.Resources.Images.Sync_Redo_32)
            .AddButtonTool(CustomKeys.ActionRollBack, "Rollback Imports", My.Resources.Images.Accounts_Delete_32)
            .AddButtonTool(CustomKeys.ActionAddFiles, "Add Files", My.Resources.Images.Sync_ImportExternalData_32)
            .FinishNewGroup("Project Action", "Project Action")
            .BeginNewGroup()
            .AddButtonTool(CustomKeys.ActionCreateNewTemplate, "Create Template", My.Resources.Images.MediaImportTemplate_32)
            .FinishNewGroup("Template Action", "Template Action")
            ' Tells the base class which state button stands for the general details view.
            .ViewDetailsStateToolKey = CustomKeys.ViewDetails
            ' The following is a temporary code. We keep the old method and if a client is turned on for advanced import and they dont have the application & The option to update the import type from old to advanced exists
            ' Then we should allow them to add media import from main. Once all the clients move to advanced then the media import list main form will just have an edit option. 
            ' When launching from Vendor media import referral form we shouldnt block them from adding
            Dim ImportSetting As String = SystemSetting.LoadStandard.GetString("Vendor Media Import Menu Option")
            Dim useAdvancedImport As New Unique.CAIRS.Common.SysSettings.ValueHelper.UseAdvancedMediaImport()

            If Not useAdvancedImport.AllowAddOld(ImportSetting) Then
                .HideDefaultSaveAndNewAction = True
            End If
        End With
        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()

            Case CustomKeys.ViewImportedActiveCalls
                ShowImportedCalls()

            Case CustomKeys.ViewImportedCharges
                ShowImportedOneTimeCharges()

            Case CustomKeys.ActionImportFiles
                ' If the save fails, nothing is imported and the form is not refreshed.
                If SaveAll(False) Then
                    m_frmVendorMediaImportDetail.ImportFiles()
                    RefreshForm()
                End If

            Case CustomKeys.ActionRetryFailedImports
                If SaveAll(False) Then
                    m_frmVendorMediaImportDetail.RetryFailedImports()
                    RefreshForm()
                End If
            Case CustomKeys.ActionAddFiles
                ' Adding files and creating a template run without saving first, and template
                ' creation does not refresh the form.
                m_frmVendorMediaImportDetail.AddFilesToImport()
                RefreshForm()

            Case CustomKeys.ActionCreateNewTemplate
                m_frmVendorMediaImportDetail.CreateNewTemplate()
            Case CustomKeys.ActionRollBack
                ' The refresh runs whatever the rollback outcome was, including a cancel or a
                ' refusal.
                Do_RollBack()
                RefreshForm()
            Case Else
                ' The message shows the owning menu rather than the tool key that went unmatched.
                DisplayMessage.ShowMessage("No action defined for: " & e.Tool.OwningMenu.ToString())
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The detail form is kept in a field so the custom actions can call its import methods.
        m_frmVendorMediaImportDetail = New FrmVendorMediaImportDetail(Me.m_deleteFunction)
        Return m_frmVendorMediaImportDetail
    End Function

    ''' <summary>
    ''' Rollback runs in stages. With nothing imported, the user only gets a message. Yes rolls back
    ''' the whole project after a billing check, No hands off to the details form for a single file,
    ''' and Cancel does nothing.
    ''' </summary>
    Private Sub Do_RollBack()
        ' 1. determine whether something is imported or not
        If Not Has_Ever_Been_Imported() Then
            DisplayMessage.ShowMessage("There is no file imported to roll back in this project.")
            Return
        End If

        ' 2. prompt whether they want to roll back whole project or specific file
        Select Case DisplayMessage.ShowMessage("Do you want to rollback whole project (Y) or individual file (N) ?", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                Do_RollBack_Project()
            Case MsgBoxResult.No
                ' The individual-file path is handed entirely to the details form.
                DirectCast(Me.m_frmDetails, FrmVendorMediaImportDetail).Roll_Back_Project_Or_File()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' A project that has been billed is refused outright. Otherwise the user must confirm a second
    ''' time, and only Yes deletes the imports.
    ''' </summary>
    Private Sub Do_RollBack_Project()
        If Has_Ever_Been_Billed() Then
            DisplayMessage.ShowMessage("Already been billed.... Cannot roll back")
            Return
        End If

        Select Case DisplayMessage.ShowMessage("Never been billed.... OK to roll back." & vbNewLine & "Are you sure you want to roll back?", MsgBoxStyle.YesNo)
            Case MsgBoxResult.Yes
                Do_DeleteAllImports()
        End Select
    End Sub

    Private Function Has_Ever_Been_Imported() As Boolean
        ' The request carries the project GUID in its hashtable, and the result is read after
        ' TransferControl returns. If "ReturnValue" is absent, the Hashtable yields Nothing, which
        ' CType turns into False, so the project counts as never imported.
        Dim state As ModelState = _
            New ModelState("VendorMediaImportProject.LIST.HasEverBeenImported")
        state.HashTable.Add("ProjectGUID", MyBase.m_frmDetails.GuidFieldValue())
        WinController.TransferControl(state)

        Return CType(state.HashTable("ReturnValue"), Boolean)
    End Function

    Private Function Has_Ever_Been_Billed() As Boolean
        ' Uses the same request pattern as Has_Ever_Been_Imported, so a missing "ReturnValue" also
        ' reads as False here, meaning not billed.
        Dim state As ModelState = _
            New ModelState("VendorMediaImportProject.LIST.HasEverBeenBilled")
        state.HashTable.Add("ProjectGUID", MyBase.m_frmDetails.GuidFieldValue())
        WinController.TransferControl(state)

        Return CType(state.HashTable("ReturnValue"), Boolean)
    End Function

    Private Sub Do_DeleteAllImports()
        ' Sends the rollback for the whole project. No return value is read, so a failure is not
        ' reported here.
        Dim state As ModelState = _
            New ModelState("VendorMediaImportProject.UPDATE.RollBackImport")
        state.HashTable.Add("ProjectGUID", MyBase.m_frmDetails.GuidFieldValue())
        WinController.TransferControl(state)
    End Sub

    Private Sub ShowImportedCalls()
        ' The old form is always cleared first, so the Is Nothing checks below always hold and a
        ' fresh list is loaded on every request.
        If m_frmActiveCalls IsNot Nothing Then
            m_frmActiveCalls.Dispose()
            m_frmActiveCalls = Nothing
        End If
        ' by default do whole project
        Dim projectFileGUID As Guid = Guid.Empty

        Select Case DisplayMessage.ShowMessage("Do you want to see imported calls of whole project (Y) or individual file (N) ?", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                If m_frmActiveCalls Is Nothing Then
                    ' For the whole project, the list is built with the default constructor and
                    ' loaded by the project GUID.
                    m_frmActiveCalls = New FrmVendorMediaImportedCallsListDetail()
                    m_frmActiveCalls.FormDisplayOption = Me.FormDisplayOption  ' inherit edit/read only from the parent
                    ' Making this form the MdiParent shows the list as a child inside this window,
                    ' and the FormDisplayOption copied above carries over its edit or read-only
                    ' mode.
                    m_frmActiveCalls.MdiParent = Me

                    If Not m_frmActiveCalls.LoadData(DirectCast(m_frmDetails, FrmVendorMediaImportDetail).GuidFieldValue) Then
                        ' On load failure the form is disposed and cleared so the next request
                        ' starts clean, and the base is told the alternate form failed.
                        m_frmActiveCalls.Dispose()
                        m_frmActiveCalls = Nothing
                        Me.ShowDetailsAltFormFailed()
                        Return
                    End If
                End If
                ShowSubForm(m_frmActiveCalls)

            Case MsgBoxResult.No
                projectFileGUID = DirectCast(m_frmDetails, FrmVendorMediaImportDetail).GetProjectFileGUID()
                If projectFileGUID = Guid.Empty Then
                    Return
                End If

                If m_frmActiveCalls Is Nothing Then
                    ' For a single file, the list is built with False and loaded by the chosen
                    ' file's GUID rather than the project GUID.
                    m_frmActiveCalls = New FrmVendorMediaImportedCallsListDetail(False)
                    m_frmActiveCalls.FormDisplayOption = Me.FormDisplayOption  ' inherit edit/read only from the parent
                    m_frmActiveCalls.MdiParent = Me

                    If Not m_frmActiveCalls.LoadData(projectFileGUID) Then
                        m_frmActiveCalls.Dispose()
                        m_frmActiveCalls = Nothing
                        Me.ShowDetailsAltFormFailed()
                        Return
                    End If
                End If
                ShowSubForm(m_frmActiveCalls)

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same flow as ShowImportedCalls, using the imported charges list form instead.
    ''' </summary>
    Private Sub ShowImportedOneTimeCharges()
        If m_frmOneTimeCharges IsNot Nothing Then
            m_frmOneTimeCharges.Dispose()
            m_frmOneTimeCharges = Nothing
        End If
        ' by default do whole project
        Dim projectFileGUID As Guid = Guid.Empty

        Select Case DisplayMessage.ShowMessage("Do you want to see imported calls of whole project (Y) or individual file (N) ?", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                If m_frmOneTimeCharges Is Nothing Then
                    m_frmOneTimeCharges = New FrmVendorMediaImportedChargesListDetail()
                    m_frmOneTimeCharges.FormDisplayOption = Me.FormDisplayOption  ' inherit edit/read only from the parent
                    m_frmOneTimeCharges.MdiParent = Me

                    If Not m_frmOneTimeCharges.LoadData(DirectCast(m_frmDetails, FrmVendorMediaImportDetail).GuidFieldValue) Then
                        m_frmOneTimeCharges.Dispose()
                        m_frmOneTimeCharges = Nothing
                        Me.ShowDetailsAltFormFailed()
                        Return
                    End If
                End If
                ShowSubForm(m_frmOneTimeCharges)

            Case MsgBoxResult.No
                projectFileGUID = DirectCast(m_frmDetails, FrmVendorMediaImportDetail).GetProjectFileGUID()
                If projectFileGUID = Guid.Empty Then
                    Return
                End If

                If m_frmOneTimeCharges Is Nothing Then
                    ' For a single file, the charges list is built with False and loaded by the
                    ' file GUID, as in the calls version.
                    m_frmOneTimeCharges = New FrmVendorMediaImportedChargesListDetail(False)
                    m_frmOneTimeCharges.FormDisplayOption = Me.FormDisplayOption  ' inherit edit/read only from the parent
                    m_frmOneTimeCharges.MdiParent = Me

                    If Not m_frmOneTimeCharges.LoadData(projectFileGUID) Then
                        m_frmOneTimeCharges.Dispose()
                        m_frmOneTimeCharges = Nothing
                        Me.ShowDetailsAltFormFailed()
                        Return
                    End If
                End If
                ShowSubForm(m_frmOneTimeCharges)

            Case Else
        End Select
    End Sub

End Class
