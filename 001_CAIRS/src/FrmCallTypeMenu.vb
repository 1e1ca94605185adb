Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

''' <summary>
''' Tree menu for call types. It adds its own Add and Delete buttons, and its delete warns about
''' pricing links before removing a record.
''' </summary>
Public Class FrmCallTypeMenu

   ''' <summary>
   ''' These indexes must match the order images are added in GetSettings: add is 0, delete is 1,
   ''' select is 2.
   ''' </summary>
   Private Const ADD_CALLTYPE_IMAGE_INDEX As Integer = 0
   Private Const DELETE_CALLTYPE_IMAGE_INDEX As Integer = 1

  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    ' GetSettings runs before the base constructor, so it has to stay Shared.
    MyBase.New(GetSettings, e)
    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call.

  End Sub

   Public Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
      Dim returnHelper As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.UCE_CallTypes)
      returnHelper.BannerImage = My.Resources.Images.UCE_CallTypes_32
      returnHelper.Caption = "Call Types"

      Dim imageList As New ImageList
      imageList.TransparentColor = Color.Transparent

      imageList.Images.Add("add", My.Resources.Images.UCE_CallTypes_Add_32)
      imageList.Images.Add("delete", My.Resources.Images.UCE_CallTypes_Delete_32)
      imageList.Images.Add("select", My.Resources.Images.UCE_CallTypes_32)
      returnHelper.ImageList = imageList
      returnHelper.ActionItems.Delete.ImageIndex = DELETE_CALLTYPE_IMAGE_INDEX
      returnHelper.ActionItems.InsertBegin.ImageIndex = ADD_CALLTYPE_IMAGE_INDEX
      returnHelper.ActionItems.SelectRecord.ImageIndex = 2

      Return returnHelper
   End Function

   Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
      ' The edit form gets this form's delete method, so deletes started there go through the same
      ' question and checks.
      Return New FrmCallTypeMain(AddressOf CallBack, _
                                 Me.DisplayOptionForForm, _
                                 AddressOf Me.ExecuteDeleteRecord, _
                                 True)
   End Function

   Public Overrides Sub SetDefaultActions()
      ' These keys must match the Case labels in DoAction exactly, or the buttons fall through to
      ' the custom handlers.
      SetAction("Add Call Types", True, ADD_CALLTYPE_IMAGE_INDEX, Nothing) 'Create a new record
      SetAction("Delete Call Types", True, DELETE_CALLTYPE_IMAGE_INDEX, Nothing) 'Delete the selected record
   End Sub

   'Handle selection of a button
   Public Overrides Sub DoAction(ByVal actionKey As String)
      Select Case actionKey
         Case "Add Call Types"
            CreateNewRecord()
         Case "Delete Call Types"
            DeleteSelectedRecord()
         ' Every custom group whose primary key matches is run, so groups sharing a key all run.
         ' The generic handler is used only when no group matched.
         Case Else
            Dim foundMatchingAction As Boolean = False
            If m_Settings.ActionItems.CustomActionGroups.Count > 0 Then
               For Each actionGroupDisplayHelper As MenuListHelper.MenuActions.ActionGroup In m_Settings.ActionItems.CustomActionGroups
                  If actionKey = actionGroupDisplayHelper.Group.PrimaryActionKey Then
                     foundMatchingAction = True
                     DoAction_ProcessActionGroup(actionGroupDisplayHelper.Group)
                  End If
               Next
            End If

            If Not foundMatchingAction Then
               DoAction_ManageCustomActionKey(actionKey)
            End If
      End Select
   End Sub

   ''' <summary>
   ''' Handles selection (or deselection) of records in the grid/tree
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Protected Overrides Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
      Dim selectedRows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection = Me.grdPickList.UltraGrid.Selected.Rows
      ' Only a selected data row counts. A selected non-data row, such as a group-by row, is
      ' treated as no selection.
      If selectedRows.Count > 0 AndAlso selectedRows(0).IsDataRow Then
         RowsSelectedEvent_HasSelectedRows(sender, e, Me.grdPickList.UltraGrid.Selected.Rows)
      Else
         RowsSelectedEvent_NoRowsSelected(sender, e)
      End If

      ' For ALL MenuTree or MenuList forms with action buttons,
      ' we want to disable actions when no records are selected, 
      ' and enable all actions when records are selected.
      Me.SetActionsAndViews(False, False)
   End Sub

   ''' <summary>
   ''' Resets the action buttons based upon selected records.
   ''' Disables actions that require records to be selected when no records are selected.
   ''' Disables delete and update actions when multiple records are selected.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <param name="selectedRows"></param>
   ''' <remarks></remarks>
   Protected Overrides Sub RowsSelectedEvent_HasSelectedRows(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs, ByVal selectedRows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection)
      'Child tables only allow single selection:
      If selectedRows.Count = 1 Then
         ' Delete is set only for a single selection, with advanced options shown and a delete
         ' action configured. With several rows nothing is changed here.
         If Not HideAdvancedOptions Then
            If Not Me.m_Settings.ActionItems.Delete Is Nothing Then
               SetAction("Delete Call Types", True, DELETE_CALLTYPE_IMAGE_INDEX, Nothing)
            End If 'm_Settings.ActionItems.Delete Is Nothing
         End If 'Not HideAdvancedOptions
      End If 'selectedRows.Count = 1
   End Sub

   ''' <summary>
   ''' Disables actions that require records to be selected when no records are selected.
   ''' Disables delete and update actions when multiple records are selected.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Protected Overrides Sub RowsSelectedEvent_NoRowsSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
      If Not HideAdvancedOptions Then
         If Not Me.m_Settings.ActionItems.Delete Is Nothing Then
            SetAction("Delete Call Types", False, DELETE_CALLTYPE_IMAGE_INDEX, Nothing)
         End If 'm_Settings.ActionItems.Delete Is Nothing
      End If 'Not HideAdvancedOptions
   End Sub

   Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
      Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.UCE_CallTypes)
   End Function

   ''' <summary>
   ''' Returns False when the user answers No or no delete action exists. Otherwise it returns the
   ''' controller's result. Passing showWarning False skips the question.
   ''' </summary>
   Protected Overrides Function ExecuteDeleteRecord(ByVal recordValue As Object, ByVal ownerForm As System.Windows.Forms.Form, Optional ByVal showWarning As Boolean = True) As Boolean
      If showWarning Then
         Dim Response As DialogResult = DisplayMessage.Show("Are you sure you want to delete the selected " & RecordTypeNameForMessages & "? Deleting " & RecordTypeNameForMessages & " will remove its association from any Call Type Pricing related to a Call Pricing Group!", _
                                    "Delete " & RecordTypeNameForMessages, _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question)
         If Response = DialogResult.No Then
            Return False
         End If
      End If 'showWarning = true
      'Confirm that the delete action is available:
      If Me.m_Settings.ActionItems.Delete Is Nothing Then
         DisplayMessage.ShowMessage(Me, "Records cannot be deleted from this location.", _
            "Delete action not available", _
            Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, _
            Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
         Return False

      End If 'm_Settings.ActionItems.Delete Is Nothing

      'Get the primary datatable for the form's grid:
      Dim fullDataset As DataSet = Me.grdPickList.GridDataset
      Dim dataTable As DataTable
      Dim singleRowDataSet As DataSet = Nothing
      If Not fullDataset Is Nothing Then
         dataTable = fullDataset.Tables(0)
         ' The filter is built with the key column's own data type so the comparison matches. With
         ' zero or several matches singleRowDataSet stays Nothing, and only the key is sent.
         Dim dataRows As DataRow() = dataTable.Select(ADOMod.SQLExpr(Me.PrimaryKeyFieldName, "=", recordValue, dataTable.Columns(Me.PrimaryKeyFieldName).DataType))
         'If this is successful, dataRows should have a single row:
         If dataRows.Length = 1 Then
            'Create a singleRowDataSet based upon the selected row:
            Dim tempDataTable As DataTable = dataTable.Clone
            ' ImportRow keeps the row state. For an Unchanged row, Delete then marks the copy
            ' Deleted rather than removing it. The grid's own table is left untouched.
            tempDataTable.ImportRow(dataRows(0))
            tempDataTable.Rows(0).Delete()
            singleRowDataSet = New DataSet
            singleRowDataSet.Tables.Add(tempDataTable)
         End If ' dataRows.Length = 1

      End If ' Not fullDataset Is Nothing
      'Raise modelstate for grid form's primary action
      ' - The modelstate's hashtable contains the dataset with the single row
      Dim modelStateDelete As New ModelState(m_Settings.ActionItems.Delete.Key)
      ' Item assignment overwrites any existing entry, while Add on the next line throws if its
      ' key is already present.
      If Not singleRowDataSet Is Nothing Then modelStateDelete.HashTable.Item("DataSet") = singleRowDataSet
      modelStateDelete.HashTable.Add(Me.PrimaryKeyRelatedModelStateKey, recordValue)
      Return WinController.TransferControl(modelStateDelete, Me, True)
   End Function
End Class
