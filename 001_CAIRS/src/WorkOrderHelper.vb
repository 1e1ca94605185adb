' Sets up the editors of a work-order grid from data loaded with the work order. The constructor
' keeps the work order, the grid and the owner form. InitGridDropDowns then reads the DataSet in
' the order's load model state and turns the work-center display column of the first band into a
' drop-down list. It also styles the value cell of each data row in the second band by that row's
' custom-field type. Field types and drop-down items are looked up by name in the
' WorkFlowCustomField and WorkFlowFieldDropDownValues tables of that DataSet.
' PopulateOtherDataFields fetches a record by GUID through the controller and copies its columns
' into matching WorkOrderField rows of the main data set.
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema


Public Class WorkOrderHelper

   Dim m_objWorkOrder As clsWorkOrder
   Dim WithEvents m_ugrdWorkOrder As Infragistics.Win.UltraWinGrid.UltraGrid
   Dim m_ownerForm As frm_WorkOrderDetail

   ''' <summary>
   ''' All three references are kept as given; InitGridDropDowns and the band properties rely on the
   ''' grid and on the work order's load model state.
   ''' </summary>
   Sub New(ByVal objWorkOrder As clsWorkOrder, ByVal ugrdWorkOrder As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal ownerForm As frm_WorkOrderDetail)
      m_objWorkOrder = objWorkOrder
      m_ugrdWorkOrder = ugrdWorkOrder
      m_ownerForm = ownerForm
   End Sub

   Public Sub InitGridDropDowns()
      ' The load model state must already hold a DataSet under "DataSet", because every table used
      ' below is read from it.
      Dim dSet As DataSet = CType(m_objWorkOrder.ModelStateLoadOrder.HashTable("DataSet"), DataSet)
      Dim objWCV As New Common.Schema.View.WorkCenterView
      Dim workCenterField As String = objWCV.Fn(Common.Schema.View.WorkCenterView.Fields.DisplayName)
      ' The drop-down items come from the table whose name Displays.DropDownTableName derives from
      ' the work-center display field name.
      Dim dataTable As DataTable = dSet.Tables(Displays.DropDownTableName(workCenterField))
      Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = GridBandWorkCenterFields.Columns(workCenterField)

      column.ValueList = Displays.BuildDropdownFromDataTable(dataTable, Nothing, Infragistics.Win.UltraWinGrid.ColumnStyle.Default)
      ' DropDownList style limits the column to the values in the list built just above.
      column.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList

      ' Only data rows of the order-fields band are visited, so other kinds of rows are skipped.
      For Each ugrdRow As Infragistics.Win.UltraWinGrid.UltraGridRow In m_ugrdWorkOrder.Rows.GetRowEnumerator(Infragistics.Win.UltraWinGrid.GridRowType.DataRow, GridBandOrderFields, Nothing)
         Dim dependencyTable As String = ""
         Dim dependencyField As String = ""
         ' Cell 6 names the dependency kind and cell 7 its target: for Component the target is a
         ' table name, for Custom Fields it is a field name.
         If ugrdRow.Cells(6).Value.ToString = "Component" Then
            dependencyTable = ugrdRow.Cells(7).Value.ToString

         ElseIf ugrdRow.Cells(6).Value.ToString = "Custom Fields" Then
            dependencyField = ugrdRow.Cells(7).Value.ToString

            ' Cell 8 is the value editor. Text keeps its default style, and so does an unlisted
            ' field name, because GetCustomFieldType falls back to Text.
            Select Case GetCustomFieldType(dSet, dependencyField)
               Case WorkFlowCustomField.Type.Text
               Case WorkFlowCustomField.Type.YesNo
                  ugrdRow.Cells(8).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                  ' An empty Yes/No value is set to False, so the checkbox starts unchecked.
                  If ugrdRow.Cells(8).Value Is DBNull.Value Then ugrdRow.Cells(8).Value = False
               Case WorkFlowCustomField.Type.EntryDate
                  ugrdRow.Cells(8).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Date
               Case WorkFlowCustomField.Type.DropDown
                  Dim dropdownVL As New Infragistics.Win.ValueList
                  'Populate Valuelist
                  dropdownVL = GetValueList(dSet, dependencyField)
                  ' Each row gets its own list filtered to this field, so different custom fields
                  ' in the same grid offer different choices.
                  ugrdRow.Cells(8).ValueList = dropdownVL
                  ugrdRow.Cells(8).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList

            End Select
         End If

      Next

   End Sub

   ''' <summary>
   ''' Scans the WorkFlowCustomField rows in order and returns column 3 of the first row whose
   ''' column 2 equals fieldName; an unlisted name returns Text.
   ''' </summary>
   Private Function GetCustomFieldType(ByVal ds As DataSet, ByVal fieldName As String) As WorkFlowCustomField.Type

      Dim dataTable As DataTable = ds.Tables( _
                                             "WorkFlowCustomField")
      For Each datarow As DataRow In dataTable.Rows
         If datarow(2).ToString = fieldName Then
            Return datarow(3)
         End If
      Next
      Return WorkFlowCustomField.Type.Text

   End Function

   ''' <summary>
   ''' Collects, in table order, every WorkFlowFieldDropDownValues row whose Name equals fieldName,
   ''' using DataValue as the stored value and DataDescription as the shown text; with no match the
   ''' list stays empty.
   ''' </summary>
   Private Function GetValueList(ByVal ds As DataSet, ByVal fieldName As String) As Infragistics.Win.ValueList
      Dim dataTable As DataTable = ds.Tables("WorkFlowFieldDropDownValues")
      Dim valueListToFill As New Infragistics.Win.ValueList
      For Each datarow As DataRow In dataTable.Rows
         If CStr(datarow(Common.Schema.View.WorkFlowFieldDropDownValues.Fields.Name.ToString)) = fieldName Then
            valueListToFill.ValueListItems.Add(datarow(Common.Schema.View.WorkFlowFieldDropDownValues.Fields.DataValue.ToString), datarow(Common.Schema.View.WorkFlowFieldDropDownValues.Fields.DataDescription.ToString))
         End If
      Next
      Return valueListToFill
   End Function

   ''' <summary>
   ''' Sends a WorkOrder.SELECT.PRIMARY request carrying the table name and the GUID. If the
   ''' transfer returns false or throws, nothing is filled; otherwise the result is read from the
   ''' DataTable entry of the same hashtable.
   ''' </summary>
   Private Sub PopulateOtherDataFields(ByVal keyValue As System.Guid, ByVal keyFieldName As String, ByVal dataTableName As String)
      Dim pk As New ModelState("WorkOrder.SELECT.PRIMARY")
      pk.HashTable.Add("Table_Name", dataTableName)
      pk.HashTable.Add("GUID", keyValue)
      Try
         If Not WinController.TransferControl(pk) Then Exit Sub
      Catch ex As Exception
         DisplayMessage.ShowMessage("There was an error getting a data record " & dataTableName & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, Nothing)
         Exit Sub
      End Try

      Dim dTable As DataTable = pk.HashTable("DataTable")
      ' Only the first returned row is used, and an empty result leaves the work order fields
      ' unchanged.
      If dTable.Rows.Count > 0 Then
         Dim drow As DataRow
         drow = dTable.Rows(0)
         FillInDataFields(drow, dataTableName)
      End If
   End Sub

   ''' <summary>
   ''' For each WorkOrderField row whose Table_Name matches, that row's display name picks the
   ''' column of drow copied into its Value; a row whose display name is X receives drow(X).
   ''' </summary>
   Private Sub FillInDataFields(ByVal drow As DataRow, ByVal dataTableName As String)
      Dim wodf As New Common.Schema.View.WorkOrderDataField
      Dim wof As New Common.Schema.WorkOrderField

      Dim dataSetMain As DataSet = m_objWorkOrder.MainDataSet
      For Each drowWorkOrder As DataRow In dataSetMain.Tables(wof.TableName).Rows
         If drowWorkOrder(wof.Fn(Common.Schema.WorkOrderField.Fields.Table_Name, False)).ToString = dataTableName Then

            Dim keyFieldName As String = drowWorkOrder(wodf.Fn(Common.Schema.View.WorkOrderDataField.Fields.DisplayName)).ToString
            drowWorkOrder(wof.Fn(Common.Schema.WorkOrderField.Fields.Value, False)) = drow(keyFieldName)
         End If
      Next
   End Sub

   ''' <summary>
   ''' Band 0 holds the work-center fields and band 1 the order fields, as InitGridDropDowns uses
   ''' them.
   ''' </summary>
   Public ReadOnly Property GridBandWorkCenterFields() As Infragistics.Win.UltraWinGrid.UltraGridBand
      Get
         Return m_ugrdWorkOrder.DisplayLayout.Bands(0)
      End Get
   End Property

   Public ReadOnly Property GridBandOrderFields() As Infragistics.Win.UltraWinGrid.UltraGridBand
      Get
         Return m_ugrdWorkOrder.DisplayLayout.Bands(1)
      End Get
   End Property

   ''' <summary>
   ''' Reads, on each access, the same DataSet entry of the load model state that InitGridDropDowns
   ''' uses.
   ''' </summary>
   Public ReadOnly Property DataSetForWorkOrder() As DataSet
      Get
         Return CType(m_objWorkOrder.ModelStateLoadOrder.HashTable.Item("DataSet"), DataSet)
      End Get
   End Property

   Public ReadOnly Property DataTableForFields() As DataTable
      Get
         Return DataSetForWorkOrder.Tables("WorkOrderDataField")
      End Get
   End Property

End Class
