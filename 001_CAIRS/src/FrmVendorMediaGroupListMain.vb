' Provides the edit window for one vendor media import project group: it hosts a detail form, adds
' a ribbon with three view toggles and three project actions, and sends every tool click through
' ManageCustomActions. Import runs only after SaveAll succeeds, while Add Files and Rollback act
' at once, and all three then refresh the form. Rollback and the imported calls and charges views
' ask whether to act on the whole project (the group GUID of the details form) or on one file (the
' file GUID taken from the detail form). Server checks and the rollback itself travel as
' ModelState objects passed to WinController.TransferControl, with results read back from the
' model's hash table.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.SysSettings
Imports Unique.WPF
Imports Unique.CAIRS.Common.Actions

Public Class FrmVendorMediaGroupListMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Set by CreateDetailsForm, which hands the same instance to the base class; import, add-files
    ''' and save all go through this field.
    ''' </summary>
    Private m_frmVendorMediaImportDetail As FrmVendorMediaGroupListDetail
    ''' <summary>
    ''' The calls and charges sub-forms are disposed and rebuilt on every request, and reset to
    ''' Nothing when loading fails.
    ''' </summary>
    Private m_frmActiveCalls As FrmVendorMediaImportedCallsListDetail
    Private m_frmOneTimeCharges As FrmVendorMediaImportedChargesListDetail

    ''' <summary>
    ''' One instance is shared by every form of this class and is created on first use by
    ''' GetActionGroup.
    ''' </summary>
    Private Shared m_actionGroup As VendorMediaImportProjectGroupList
    ''' <summary>
    ''' Each key must match the key given to the toolbar helper in GetSettings, or a click on that
    ''' tool falls to Case Else in ManageCustomActions.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewImportedActiveCalls As String = "ViewImportedActiveCalls"
        Public Const ViewImportedCharges As String = "ViewImportedCharges"
        Public Const ActionUploadFiles As String = "ActionUploadFiles"
        Public Const ActionImportFiles As String = "ActionImportFiles"
        Public Const ActionRollBack As String = "ActionRollBack"
        Public Const ActionAddFiles As String = "ActionAddFiles"
    End Class

    Private Shared Function GetActionGroup() As VendorMediaImportProjectGroupList
        If m_actionGroup Is Nothing Then m_actionGroup = New VendorMediaImportProjectGroupList
        Return m_actionGroup
    End Function

    'The form should display the information for the most parent record.
    Public Sub New(ByVal p_callBack As Callback, _
                   ByVal displayOption As Long, _
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetActionGroup and GetSettings are Shared because arguments to MyBase.New cannot use
        ' instance members; displayOption is accepted but not passed on.
        MyBase.New(p_callBack, GetActionGroup, GetSettings, deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'For the forms designer to work, we need a default constructor.
    Private Sub New()
        ' Used only by the forms designer, so it passes no callback and no delete function.
        MyBase.New(Nothing, GetActionGroup, GetSettings, Nothing)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the ribbon tab as two groups: a "Show" group of three state buttons that stay
    ''' selected, and a "Project Action" group of three plain buttons.
    ''' </summary>
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Vendor Media Import", 0)

        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.MediaImport_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewImportedActiveCalls, "Imported Active Calls", My.Resources.Images.Active_Call_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewImportedCharges, "Imported Charges", My.Resources.Images.E_S_Combined_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.FinishNewGroup("Show", "Show", False)

        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.ActionImportFiles, "Import Now", My.Resources.Images.Sync_from_File_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.ActionRollBack, "Rollback Imports", My.Resources.Images.Accounts_Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.ActionAddFiles, "Add Files", My.Resources.Images.Sync_ImportExternalData_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Project Action", "Project Action", False)


        ' Tells the helper which state tool stands for the general details view.
        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        ' The setting is read each time the ribbon is built; when AllowAddOld rejects it, the
        ' default Save and New action is hidden, the same rule the menu form applies to
        ' AddSupported.
        Dim menuOption As String = Unique.Framework.SystemSetting.LoadStandard.GetString("Vendor Media Import Menu Option")
        Dim useAdvMediaImport As New Unique.CAIRS.Common.SysSettings.ValueHelper.UseAdvancedMediaImport()
        If Not useAdvMediaImport.AllowAddOld(menuOption) Then
            helper.HideDefaultSaveAndNewAction = True
        End If

        Return helper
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
                ' SaveAll(False) stores the project, giving it a GUID first, before the detail
                ' form imports, and keeps the window open; when the save fails nothing is imported
                ' or refreshed.
                If SaveAll(False) Then
                    m_frmVendorMediaImportDetail.ImportFiles()
                    RefreshForm()
                End If

            Case CustomKeys.ActionAddFiles
                ' Unlike Import Now, adding files does not save pending edits first.
                m_frmVendorMediaImportDetail.AddFilesToImport()
                RefreshForm()

            Case CustomKeys.ActionRollBack
                Do_RollBack()
                RefreshForm()

            Case Else
                ' An unknown key only shows a message; no action runs.
                DisplayMessage.ShowMessage("No action defined for: " & e.Tool.OwningMenu.ToString, MsgBoxStyle.OkOnly, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' When the details have changes, saves them through the detail form and returns False if that
    ''' fails; otherwise, or when nothing changed, runs the callback, optionally closes the form and
    ''' returns True.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If m_frmDetails.HasChanges Then
            ' A new record has a DBNull GUID, so it gets Guid.NewGuid before SaveDetails runs; an
            ' existing GUID is left unchanged.
            If m_frmDetails.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.VendorMediaImportProjectGroupList.Fields.GUID.ToString, True, False, False) Is DBNull.Value Then
                m_frmDetails.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.VendorMediaImportProjectGroupList.Fields.GUID.ToString, True, False, False) = Guid.NewGuid
            End If
            If Not m_frmVendorMediaImportDetail.SaveDetails(True, True) Then
                ' Flags the save-changes prompt and returns False, so the import action stops
                ' before importing.
                doesSaveChangesPrompt = True
                Return False
            End If
        End If

        ' Reached even when there were no changes, so the callback still runs and the form can
        ' still close.
        InitCallBack()
        If closeAfterSave Then Me.Close()

        Return True
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmVendorMediaImportDetail = New FrmVendorMediaGroupListDetail(m_deleteFunction)
        Return m_frmVendorMediaImportDetail
    End Function

    ''' <summary>
    ''' Does nothing but inform the user when the group has never been imported; otherwise Yes rolls
    ''' back the whole project, No rolls back the file selected in the detail form, and Cancel does
    ''' nothing.
    ''' </summary>
    Private Sub Do_RollBack()
        '  "Y"es answer to whole project rollback and "N"o to individual file.
        If Not Has_Ever_Been_Imported() Then
            DisplayMessage.ShowMessage("There is no file imported to roll back in this project.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        Select Case DisplayMessage.ShowMessage("Do you want to rollback whole project (Y) or individual file (N) ?", _
                                               MsgBoxStyle.YesNoCancel, Nothing)

            Case MsgBoxResult.Yes
                Do_RollBack_Project()
            Case MsgBoxResult.No
                ' still in edit mode, this form is at least for now designed not allow detail only once.
                ' what is detail and what is master should be based on a selected data row from list form (class: FrmVendorMediaGroupListMenu)? Which currently not happning

                CType(m_frmDetails, FrmVendorMediaGroupListDetail).Roll_Back_Media_File_Import()

            Case MsgBoxResult.Cancel
        End Select
    End Sub

    ''' <summary>
    ''' A whole-project rollback is refused once anything has been billed. Otherwise it starts after
    ''' a second confirmation.
    ''' </summary>
    Private Sub Do_RollBack_Project()
        ' never been billed and in active call list  
        If Has_Ever_Been_Billed() Then
            DisplayMessage.ShowMessage("Already been billed.... Cannot roll back", MsgBoxStyle.OkOnly, Nothing)
        Else
            If DisplayMessage.ShowMessage("Never been billed.... OK to roll back." & vbCrLf & _
                                          "Are you sure you want to roll back?", _
                                          MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                ' Sends the group GUID to the server action that removes every import for the
                ' project.
                Do_DeleteAllImports()
            End If
        End If
    End Sub

    'Get if the project received the first several files imports
    Private Function Has_Ever_Been_Imported() As Boolean
        ' Each server check builds a ModelState named after the server action, adds the details
        ' form's group GUID under "GroupGUID", transfers control, and reads the answer from the
        ' same hash table.
        Dim model As New ModelState("VendorMediaImportProject.LIST.HasEverBeenImported")
        model.HashTable.Add("GroupGUID", m_frmDetails.GuidFieldValue)
        WinController.TransferControl(model)
        ' If the server leaves no "ReturnValue" entry, the lookup yields Nothing, which CBool
        ' turns into False.
        Return CBool(model.HashTable("ReturnValue"))
    End Function

    ''' <summary>
    ''' Same request pattern as Has_Ever_Been_Imported; a True answer blocks the whole-project
    ''' rollback.
    ''' </summary>
    Private Function Has_Ever_Been_Billed() As Boolean
        Dim model As New ModelState("VendorMediaImportProject.LIST.HasEverBeenBilled")
        model.HashTable.Add("GroupGUID", m_frmDetails.GuidFieldValue)
        WinController.TransferControl(model)
        Return CBool(model.HashTable("ReturnValue"))
    End Function

    Private Sub Do_DeleteAllImports()
        Dim model As New ModelState("VendorMediaImportProject.UPDATE.RollBackImport")
        model.HashTable.Add("GroupGUID", m_frmDetails.GuidFieldValue)
        WinController.TransferControl(model)
    End Sub

    Private Sub ShowImportedCalls()
        ' Any earlier calls form is disposed before the prompt, so every request loads fresh data
        ' and Cancel leaves no calls form open.
        If m_frmActiveCalls IsNot Nothing Then
            m_frmActiveCalls.Dispose()
            m_frmActiveCalls = Nothing
        End If

        Select Case DisplayMessage.ShowMessage("Do you want to see imported calls of whole project (Y) or individual file (N) ?", _
                                               MsgBoxStyle.YesNoCancel, Nothing)

            Case MsgBoxResult.Yes
                ' Because the field was cleared on entry, a new form is always built here; the
                ' whole-project variant is constructed with (True, True) and loaded by group GUID.
                If m_frmActiveCalls Is Nothing Then
                    m_frmActiveCalls = New FrmVendorMediaImportedCallsListDetail(True, True)
                    m_frmActiveCalls.FormDisplayOption = FormDisplayOption
                    m_frmActiveCalls.MdiParent = Me
                    ' On a failed load the form is disposed, the field is reset and
                    ' ShowDetailsAltFormFailed reports the failure, so nothing is shown.
                    If Not m_frmActiveCalls.LoadData(m_frmDetails.GuidFieldValue) Then
                        m_frmActiveCalls.Dispose()
                        m_frmActiveCalls = Nothing
                        ShowDetailsAltFormFailed()
                        Exit Sub
                    End If
                End If
                ShowSubForm(m_frmActiveCalls)

            Case MsgBoxResult.No

                'Should only enter the file guid(field value) is not Guid.Empty 
                Dim fileGUID As Guid = (CType(m_frmDetails, FrmVendorMediaGroupListDetail)).GetProjectFileGUID
                ' Guid.Empty from the detail form means no file is chosen, so the request ends
                ' without a message.
                If fileGUID = Guid.Empty Then Exit Sub

                ' with different rules (before import and after import: The selected file should be one of the selected imported file

                If m_frmActiveCalls Is Nothing Then
                    m_frmActiveCalls = New FrmVendorMediaImportedCallsListDetail(False)
                    m_frmActiveCalls.FormDisplayOption = FormDisplayOption
                    m_frmActiveCalls.MdiParent = Me
                    If Not m_frmActiveCalls.LoadData(fileGUID) Then
                        m_frmActiveCalls.Dispose()
                        m_frmActiveCalls = Nothing
                        ShowDetailsAltFormFailed()
                        Exit Sub
                    End If
                End If
                ShowSubForm(m_frmActiveCalls)

            Case MsgBoxResult.Cancel
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same flow as ShowImportedCalls, but for the imported charges form.
    ''' </summary>
    Private Sub ShowImportedOneTimeCharges()
        If m_frmOneTimeCharges IsNot Nothing Then
            m_frmOneTimeCharges.Dispose()
            m_frmOneTimeCharges = Nothing
        End If

        Select Case DisplayMessage.ShowMessage("Do you want to see imported calls of whole project (Y) or individual file (N) ?", _
                                               MsgBoxStyle.YesNoCancel, Nothing)

            Case MsgBoxResult.Yes
                If m_frmOneTimeCharges Is Nothing Then
                    m_frmOneTimeCharges = New FrmVendorMediaImportedChargesListDetail(True, True)
                    m_frmOneTimeCharges.FormDisplayOption = FormDisplayOption
                    m_frmOneTimeCharges.MdiParent = Me
                    If Not m_frmOneTimeCharges.LoadData(m_frmDetails.GuidFieldValue) Then
                        m_frmOneTimeCharges.Dispose()
                        m_frmOneTimeCharges = Nothing
                        ShowDetailsAltFormFailed()
                        Exit Sub
                    End If
                End If
                ShowSubForm(m_frmOneTimeCharges)

            Case MsgBoxResult.No
                'Should only enter the file guid (field value) is not Guid.Empty
                Dim fileGUID As Guid = (CType(m_frmDetails, FrmVendorMediaGroupListDetail)).GetProjectFileGUID
                If fileGUID = Guid.Empty Then Exit Sub

                ' Built without an Is Nothing check, which gives the same result because the field
                ' was cleared at the start.
                m_frmOneTimeCharges = New FrmVendorMediaImportedChargesListDetail(False)
                m_frmOneTimeCharges.FormDisplayOption = FormDisplayOption
                m_frmOneTimeCharges.MdiParent = Me
                If Not m_frmOneTimeCharges.LoadData(fileGUID) Then
                    m_frmOneTimeCharges.Dispose()
                    m_frmOneTimeCharges = Nothing
                    ShowDetailsAltFormFailed()
                    Exit Sub
                End If
                ShowSubForm(m_frmOneTimeCharges)

            Case MsgBoxResult.Cancel
        End Select
    End Sub
End Class
