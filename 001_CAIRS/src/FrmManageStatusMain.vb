' Edits one account status change record and guards saving and deleting once the change has been
' applied. SaveAll records whether the record is new and stamps the current user's GUID on new
' records before the base save. SaveAll_AfterSave then reads isNewStatus and asks
' "AccountStatusManagement.SELECT.IsChangeApplied" for the record's GUID. Existing records that
' are already applied are refused, and Delete runs the same check before deleting.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS

Public Class FrmManageStatusMain
    Inherits FrmGenericEditMain
    ''' <summary>
    ''' Set by SaveAll and read by SaveAll_AfterSave, so it is only meaningful after a SaveAll call.
    ''' </summary>
    Dim isNewStatus As Boolean = True
    Dim schStatusAcct As New Common.Schema.AccountStatusManagement


    Public Sub New(ByVal p_callBack As Callback)
        MyBase.New(p_callBack, New Common.Actions.AccountStatusManagement(), GetSettings(), Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub AfterDetailsLoaded(ByVal sender As Object, ByVal e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)
        MyBase.AfterDetailsLoaded(sender, e)
    End Sub

    Friend Overrides Sub RefreshForm()
        MyBase.RefreshForm()
    End Sub

    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim vsStatus As New ControlUtilities.UltraToolbar.ToolHelper("Manage Status", 0)
        ' Hides the default save-and-new action, so each save covers a single record.
        vsStatus.HideDefaultSaveAndNewAction = True
        vsStatus.FormCaption = "Account Status Management"

        Return vsStatus

    End Function

    ''' <summary>
    ''' Any exception from the base save is shown in a message box, and the function then ends
    ''' without a Return, so it gives False.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        isNewStatus = m_frmDetails.IsNewRecord
        If isNewStatus Then
            m_frmDetails.amcDetails.CurrentFieldValue(schStatusAcct.Fn(Common.Schema.AccountStatusManagement.Fields.UserGUID, False), True, False, False) = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID
        End If

        Try
            Return MyBase.SaveAll(closeAfterSave)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' The query reply is read from the "IsApplied" key; a missing value turns into False through
    ''' CBool, so the save goes on. A new record is never blocked, even when it reports as applied.
    ''' </summary>
    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        Dim transferModel As New Unique.Utilities.ModelState("AccountStatusManagement.SELECT.IsChangeApplied")
        transferModel.HashTable("GUID") = DetailRecordGUID
        WinController.TransferControl(transferModel)
        If Not isNewStatus AndAlso CBool(transferModel.HashTable.Item("IsApplied")) Then
            DisplayMessage.ShowMessage("You cannot change since this status change has been applied.", MsgBoxStyle.OkOnly, Nothing)
            Return False
        End If
        Return MyBase.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave)
    End Function
    ''' <summary>
    ''' An applied change only shows a message, and the record is kept; otherwise the base delete
    ''' runs.
    ''' </summary>
    Friend Overrides Sub Delete()

        Dim transferModel As New Unique.Utilities.ModelState("AccountStatusManagement.SELECT.IsChangeApplied")
        transferModel.HashTable("GUID") = DetailRecordGUID
        WinController.TransferControl(transferModel)

        If CBool(transferModel.HashTable.Item("IsApplied")) Then
            DisplayMessage.ShowMessage("You cannot delete since this status change has been applied.", MsgBoxStyle.OkOnly, Nothing)
        Else
            MyBase.Delete()
        End If

    End Sub

End Class
