' Grid-tree details form for the equipment and service type list. CreateTreeController builds the
' controller with a nested band manager, runs the base after-created step, and binds the grid to a
' WithEvents field so its cell events reach the handlers here. Those handlers keep each row's
' Return_Policy in step with its Inventory_Policy: they force the return policy and trim its
' dropdown when no quantity is tracked. The dropdown data comes from the tree controller's primary
' data set. The nested band manager, row factory and row manager wire the base tree types
' together, adding a GUID parent-row search column.
Option Explicit On
Option Strict On
Option Infer Off

#Region " Imports "

Imports Infragistics.Win
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities

#End Region

Public Class FrmManageEquipmentAndServiceTypesDetail
    Inherits FrmGenericListDetails

#Region " Constructors "
    Public Sub New(ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.New(p_actionSet, True, True)
        InitializeComponent()
    End Sub
#End Region

    Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
        Dim lTreeController As New ControlUtilities.GridTreeController.UniqueGridTreeController(grid, New BillableTypeBandManager(p_actionSet))
        CreateTreeController_AfterTreeControllerCreated(lTreeController, p_actionSet)
        ' Assigning the WithEvents field attaches AfterCellCancelUpdate and CellChange to this
        ' grid, only after the after-created hook has run.
        m_grdBillableType = grid
        Return lTreeController
    End Function

    ''' <summary>
    ''' Copies the Return_Policy lookup table from the tree controller's primary data set so the
    ''' shared table is untouched. For Do_Not_Track_Quantity the copy loses its second row. An
    ''' absent table yields an empty ValueList, so the cell then offers no choices.
    ''' </summary>
    Private Function GetValueList(ByVal inventory_policy As EquipmentServiceType.InventoryPolicy) As IValueList
        Dim lTableName As String = Displays.DropDownTableName(EquipmentServiceType.Fields.Return_Policy.ToString)
        If m_treeController.PrimaryDataSet.Tables.Contains(lTableName) Then
            Dim lTable As New DataTable
            lTable = m_treeController.PrimaryDataSet.Tables(lTableName).Copy
            'if not manage inventory delete it
            If inventory_policy = EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
                lTable.Rows.RemoveAt(1)
            End If
            Return Displays.BuildDropdownFromDataTable(lTable, Nothing, ColumnStyle.Default)
        End If
        Return New ValueList
    End Function

    Private WithEvents m_grdBillableType As UltraGrid
    ''' <summary>
    ''' Once an Inventory_Policy edit is cancelled, the row is reset from the cell's stored value; a
    ''' value TryByte cannot read as a byte is treated as Do_Not_Track_Quantity.
    ''' </summary>
    Private Sub m_grdBillableType_AfterCellCancelUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_grdBillableType.AfterCellCancelUpdate
        If e.Cell.Column.Key = EquipmentServiceType.Fields.Inventory_Policy.ToString Then
            Dim lValue As Byte? = ConvHelper.TryByte(e.Cell.Value)
            If Not lValue.HasValue OrElse lValue.Value = EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
                e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).SetValue(CByte(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity), False)
                e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).ValueList = GetValueList(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity)
            Else
                e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).ValueList = GetValueList(EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs while the user is still editing, so the policy comes from the editor's uncommitted
    ''' text; with no resolved editor nothing changes.
    ''' </summary>
    Private Sub m_grdBillableType_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_grdBillableType.CellChange
        If e.Cell.Column.Key = EquipmentServiceType.Fields.Inventory_Policy.ToString Then
            Dim lEditor As EmbeddableEditorBase = e.Cell.EditorResolved
            If Not lEditor Is Nothing Then
                If IsNoneInventoryPolicy(lEditor.CurrentEditText) Then
                    e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).SetValue(CByte(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity), False)
                    e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).ValueList = GetValueList(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity)
                Else
                    e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).ValueList = GetValueList(EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares display text: empty text, or "Do Not Track Quantity" (the enum name with
    ''' underscores replaced by spaces), means no tracking.
    ''' </summary>
    Private Function IsNoneInventoryPolicy(ByVal policyName As String) As Boolean
        If policyName = String.Empty OrElse policyName = Replace(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity.ToString, "_", " ") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Band manager that gives the tree its own row factory and adds a GUID column to the
    ''' parent-row search columns.
    ''' </summary>
    Private Class BillableTypeBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

        Public Sub New(ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
            MyBase.New(p_actionSet, New TerminalBillableTypeRowFactory)
            ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
        End Sub

        ''' <summary>
        ''' Creates a RowManagerForBillableType for each data row, tied to the band this factory
        ''' belongs to.
        ''' </summary>
        Private Class TerminalBillableTypeRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory

            Protected Overrides Function CreateRowManagerObject(ByVal relatedUltraDataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Return New RowManagerForBillableType(RelatedBand, relatedUltraDataRow)
            End Function
        End Class

        ''' <summary>
        ''' Adds nothing to the base row manager beyond passing its band and data row on.
        ''' </summary>
        Private Class RowManagerForBillableType
            Inherits ControlUtilities.GridTreeController.UniqueRowManager

            Public Sub New(ByVal p_relatedBand As ControlUtilities.GridTreeController.ZenleMexBand, ByVal p_relatedUltraDataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow)
                MyBase.New(p_relatedBand, p_relatedUltraDataRow)
            End Sub
        End Class

    End Class
End Class
