' Shows the billing accounts associated with one customer code in a grid form built on a shared
' base, using a "Related Accounts" action set. Once the base creates the grid tree controller,
' three handlers are attached to it. New rows are stamped with the customer code GUID,
' Billing_Start_Date edits are routed through an end-of-day time helper, and double-clicking a row
' loads that billing account asynchronously and opens it in its own form. The same three handlers
' are detached before the controller is disposed, so any handler added here must be added to both
' lists.
Imports CAIRS.ControlUtilities.WinGridUtility
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Framework.UiFramework


Public Class FrmCustomerCodeEnhancedAccountAssoc

    Public Sub New()
        MyBase.New(New UniqueActionSet(New Actions.CustomerCodeRelatedAccount(), "Related Accounts"), True, True)
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        ' Attached only after the base setup has run, so the controller passed in is fully built.
        AddHandler treeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
        AddHandler treeController.BeforeCellDataUpdated, AddressOf TreeController_BeforeCellDataUpdated
        AddHandler treeController.DoubleClickRow, AddressOf TreeController_DoubleClickRow
    End Sub

    Protected Overloads Overrides Sub BeforeDisposeTreeController()
        MyBase.BeforeDisposeTreeController()
        ' Removal needs a live controller, so detaching is skipped when none was ever created.
        If Me.TreeController Is Nothing Then Exit Sub
        RemoveHandler TreeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
        RemoveHandler TreeController.BeforeCellDataUpdated, AddressOf TreeController_BeforeCellDataUpdated
        RemoveHandler TreeController.DoubleClickRow, AddressOf TreeController_DoubleClickRow
    End Sub

    Private Sub TreeController_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs)
        ' Ties each newly added row to the customer code currently being viewed (SearchGuid), so
        ' the user never enters the link by hand.
        e.rowManagerForNewRow.UpdateFieldIfFound(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID.ToString(), Me.SearchGuid)
    End Sub

    Private Sub TreeController_BeforeCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
        ' Only Billing_Start_Date edits are adjusted; every other column is updated unchanged.
        If e.Column.Key = CustomerCodeAccountAssoc.Fields.Billing_Start_Date.ToString() Then
            UltraGridHelper.AppendEndOfDayTimeBeforeUpdate(sender, e)
        End If
    End Sub

    Private Sub TreeController_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim accountGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager("BillingAccountGUID"))

        ' A row that yields Guid.Empty, such as one with no billing account set, opens nothing.
        If accountGuid = Guid.Empty Then Return

        Dim selectState As New ModelState("BillingAccount.SELECT")
        selectState.HashTable("GUID") = accountGuid

        ' The privilege is checked before any load, so a denied user only sees the message.
        If Not ApplicationData.Privileges.ActionAllowed("BillingAccount.SELECT") Then
            DisplayMessage.Show("You do not have permission to perform the following action: BillingAccount.SELECT")
        Else
            ' The load runs asynchronously, and LoadAccountDetailComplete receives the resulting
            ' ModelState.
            WinController.TransferControlAsync(selectState, AddressOf LoadAccountDetailComplete, "Loading account details")
        End If
    End Sub

    Private Sub LoadAccountDetailComplete(ByVal sender As Object, ByVal e As ModelState)
        ' On a failed load the callback returns without opening a form.
        If e.Exception IsNot Nothing Then
            Exit Sub
        End If

        Dim detailData = DirectCast(e.HashTable("DataSet"), DataSet)

        If Not ADOMod.IsDatasetWithRows(detailData) Then
            DisplayMessage.ShowErrorForm(Me, New UniqueException("ModelState did not contain expected data row."), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        Else
            ' Only the first row of the first table is read.
            Dim mainRow = detailData.Tables(0).Rows(0)
            Dim newDetailSearchGuid = GuidHelper.ObjectToGuid(mainRow(BillingAccount.Fields.GUID.ToString()))
            ' Falls back to account type 1 when the column cannot be read as a byte.
            Dim newDetailSearchType = ConvHelper.TryByte(mainRow(BillingAccount.Fields.Account_Type.ToString()), CByte(1))

            Dim child As New FrmBillingAccountMain(Nothing, newDetailSearchType, Nothing)
            child.ShowForm(newDetailSearchGuid)
        End If
    End Sub

End Class
