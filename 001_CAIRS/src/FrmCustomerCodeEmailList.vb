' Edits the list of email addresses that a customer code sends to, as a grid of rows. Once the
' base creates the tree controller, two handlers are attached, and they are removed before it is
' disposed. New rows get the customer code GUID from SearchGuid. Edited email addresses are
' validated, and an invalid one is cleared.
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.CoreBase.ActionBase
Imports System.Windows.Forms
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

Public Class FrmCustomerCodeEmailList
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet(New Actions.CustomerCodeEmailSendTo, "Email Send To List"), True, True)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(treeController As UniqueGridTreeController, p_actionSet As UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        ' Attaching after the base call ensures the controller exists; BeforeDisposeTreeController
        ' detaches the same handlers so the controller stops referencing this form.
        AddHandler treeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
        AddHandler treeController.AfterCellDataUpdated, AddressOf TreeController_AfterCellDataUpdated
    End Sub

    Protected Overrides Sub BeforeDisposeTreeController()
        MyBase.BeforeDisposeTreeController()
        ' Guards the case where no controller was ever created.
        If TreeController Is Nothing Then Return
        RemoveHandler TreeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
        RemoveHandler TreeController.AfterCellDataUpdated, AddressOf TreeController_AfterCellDataUpdated
    End Sub

    Private Sub TreeController_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs)
        ' Links each new row to the customer code being viewed.
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.CustomerCodeEmailSendTo.Fields.CustomerCodeGUID.ToString(), Me.SearchGuid)
    End Sub

    Private Sub TreeController_AfterCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
        Dim clnObj As New CustomerCodeEmailSendTo.SchemaName
        If e.Column.Key = clnObj.FnEmailAddress(False) Then
            ' Blank values skip validation, so an email can be cleared without a warning.
            If e.NewValue.ToString <> "" Then
                If Not StringManip.ValidateEmailAddress(e.NewValue.ToString) Then
                    MsgBox("Email entered is invalid")
                    ' The cell is cleared through the active row, which is taken to be the row
                    ' just edited.
                    m_treeController.ActiveRow.Cells(clnObj.FnEmailAddress(False)).Value = ""
                End If
            End If
        End If
    End Sub

End Class
