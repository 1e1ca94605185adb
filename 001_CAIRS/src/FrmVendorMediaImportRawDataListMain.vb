Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Infragistics.Win.UltraWinEditors
Imports Unique.CAIRS.Common.Display.DisplayItems
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.DAO.Business

Public Class FrmVendorMediaImportRawDataListMain
    Inherits FrmGenericListMain

    Private m_ReassignedRequest As Boolean

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback)
        MyBase.New(p_callBack, _
            GetSettings, _
            New ControlUtilities.Generic.UniqueActionSet( _
                New Unique.CAIRS.Common.Actions.VendorMediaImportProjectFileRawDataRow, _
                "File Raw Data"))
        InitializeComponent()

        m_ReassignedRequest = True
    End Sub

#Region "|  Form Startup  |"
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const FileAction As String = "File Action"
        Public Const ActionRetryFailedImports As String = "ActionRetryFailedImports"
    End Class

    ''' <summary>
    ''' Shared because it is called inside the MyBase.New arguments, before any instance member can
    ''' be used.
    ''' </summary>
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        'Leave Details Grid Alone
        Dim ToolHelper As New ControlUtilities.UltraToolbar.ToolHelper( _
                "File Raw Data", 0L)
        ToolHelper.HideDefaultDeleteAction = True
        '#############################################################################################
        ' Create New Actions Group
        '#############################################################################################
        ToolHelper.BeginNewGroup()

        ' This key must match the Case in ManageCustomActions, or the button does nothing.
        ToolHelper.AddStateButtonTool(CustomKeys.ActionRetryFailedImports, "Retry Failed Import", My.Resources.Images.Sync_Redo_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        ToolHelper.FinishNewGroup( _
            CustomKeys.FileAction, _
            CustomKeys.FileAction, _
            False)

        Return ToolHelper
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Keys not handled here go to the base class.
        Select Case e.Tool.Key
            Case CustomKeys.ActionRetryFailedImports
                RetryFailedImports(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' showMsgBox False skips both the confirmation and the no-failures notice, so SaveAll can call
    ''' this silently.
    ''' </summary>
    Private Sub RetryFailedImports(showMsgBox As Boolean)
        'Get Count of Failed Row in the File
        Dim modelCountFailedRow As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.LIST.CountFailedRowInTheFile")
        modelCountFailedRow.HashTable.Item("ProjectGUID") = Me.SearchGuid
        WinController.TransferControl(modelCountFailedRow)

        ' A missing HowMany converts to 0, so nothing is reset or run.
        Dim iHowMany As Integer = CInt(modelCountFailedRow.HashTable("HowMany"))

        If iHowMany > 0 Then

            'Continue on Yes, Setting the Status from Failed to Retry in File
            If showMsgBox Then
                If DisplayMessage.ShowMessage("All the rows failed during the last import will be reset to import again." & vbCrLf & "Do you want to continue?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    runRetryFailed()
                End If
            Else
                runRetryFailed()
            End If
        Else
            If showMsgBox Then
                'No Failed Row Exists
                DisplayMessage.ShowMessage("There would be no import retry since no row import failed during the last import.", MsgBoxStyle.OkOnly, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Failed rows are marked for retry before the import runs, and the grid is refreshed last so
    ''' it shows the new statuses.
    ''' </summary>
    Private Sub runRetryFailed()
        ChangeStatusFileToRetryInFile(Me.SearchGuid)
        RunCESForVendorMediaImport()
        RefreshForm()
    End Sub

    Private Sub ChangeStatusFileToRetryInFile(ByVal p_FileGUID As Guid)
        'Update Model
        Dim modelChange As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.UPDATE.RetryFailedRowInFile")
        ' The file GUID is sent under the ProjectGUID key, the same key the failed-row count uses.
        modelChange.HashTable.Item("ProjectGUID") = p_FileGUID
        WinController.TransferControl(modelChange)
    End Sub

    Protected Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean
        'Retry import steps did work directly on the database and skipped form level actions.
        'HasChanges will not catch the point that Data Grid is Dirty
        'To make sure that import will run for all file including the ones DataGrid is DIRTY
        'We changed the flow of Save All when closeAfterSave = True.
        'When user selected Save and Close for the toolbar
        If closeAfterSave Then
            ' Grid edits are written first so the reset and the import work on the saved rows.
            m_frmList.SaveData()
            RetryFailedImports(False)
            m_frmList.SaveData()
            ' The base SaveAll is not called, so the form is closed here.
            Me.Close()
            Return True
        Else
            Return MyBase.SaveAll(closeAfterSave)
        End If
    End Function

    Private Sub RunCESForVendorMediaImport()
        'Update Model
        Dim modelInsert As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.INSERT.RunCESForVendorMediaImport")
        ' No file key is put in the model, so the run is not limited to this file.
        WinController.TransferControl(modelInsert)
    End Sub
#End Region

End Class
