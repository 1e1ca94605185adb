' Lists status change configuration records and blocks saving when a row's workflow reports it is
' disabled. The tree controller raised by the base form's TreeControllerCreated event is kept in a
' field. The save check walks that controller's grid rows and sends one ModelState request per
' workflow GUID through WinController. New rows get the toolbar's display options, so both
' features depend on that event firing first.
#Region "Option Statements"
Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region "Imports Directives"
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Imports Unique.CAIRS.DAO

#End Region

Public Class FrmAccountStatusConfigListMain

    ''' <summary>
    ''' Declared WithEvents so AfterRowAdded below is handled; assigned only in the
    ''' TreeControllerCreated handler.
    ''' </summary>
    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    Public Sub New(ByVal formDisplayOptions As Long)

        MyBase.New(New ControlUtilities.UltraToolbar.ToolHelper("Status Change Configuration", formDisplayOptions), _
                    New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.AccountStatusConfiguration, "Status Change Configuration"))
        Me.InitializeComponent()

    End Sub


#Region "Create Form"
    Protected Overrides Function CreateListForm(ByVal m_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
        Return MyBase.CreateListForm(m_actionSet)
    End Function


    Private Sub FrmAccountStatusConfigListMain_TreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController) Handles Me.TreeControllerCreated

        m_treeController = treeController
    End Sub

    Protected Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        ' A True result shows a message and returns False, so the base save never runs.
        If (InvalidSelectionOnWorkFlow()) Then
            DisplayMessage.ShowMessage("This work flow has been disabled. Your changes have not been saved", vbOKOnly, Nothing)
            Return False
        End If
        Return MyBase.SaveAll(closeAfterSave)

    End Function
    Private Function InvalidSelectionOnWorkFlow() As Boolean

        Dim acs As New AccountStatusConfiguration
        Dim fn_WorkFlowGuid As String = acs.Fn(AccountStatusConfiguration.Fields.WorkFlowGuid, False)

        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.m_treeController.m_ultraGridControl.Rows

            Dim workFlowGuid As Guid = GuidHelper.ObjectToGuid(row.Cells(fn_WorkFlowGuid).Value)

            ' Rows with no workflow GUID (Guid.Empty) are skipped and cause no lookup.
            If workFlowGuid <> Guid.Empty Then
                Dim mdlResponse As New ModelState("WorkFlowMain.SELECT.IsWorkFlowDisabled")
                mdlResponse.HashTable("GUID") = workFlowGuid
                ' TransferControl fills the same ModelState hashtable. The first row whose
                ' IsAvailable entry is True ends the scan with True. With no such row the function
                ' ends without Return and yields False.
                WinController.TransferControl(mdlResponse)
                If CBool(mdlResponse.HashTable("IsAvailable")) Then
                    Return True
                End If
            End If
        Next

    End Function

#End Region

    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded

        Dim acs As New AccountStatusConfiguration

        ' Writes the toolbar's form display options into the new row's FormDisplayOptions column,
        ' if the row has that column.
        e.rowManagerForNewRow.UpdateFieldIfFound(acs.Fn(AccountStatusConfiguration.Fields.FormDisplayOptions, False), m_Toolbar.SettingsToolHelper.FormDisplayOptions)
    End Sub

End Class
