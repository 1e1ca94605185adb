' Edit-details form for one equipment or service type record. The menu item passed in decides
' which kind it is: FormDisplayOption 1 means service. BuildModel adds that flag to the model
' state, and AfterLoad binds the embedded details grid so its cell events reach the handlers here.
' Those handlers keep the Return_Policy cell in step with the Inventory_Policy cell. When no
' quantity is tracked, the return policy is forced and its dropdown is trimmed; otherwise the full
' dropdown is offered.
Option Explicit On
Option Strict On
Option Infer Off

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmEquipmentAndServiceTypeDetails
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Supplied by the caller and read by IsServiceType on each model build, so a Nothing menu item
    ''' fails there.
    ''' </summary>
    Private m_menuItem As MenuItem

#Region " Constructor "

    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal menuItem As MenuItem)
        MyBase.New(New Unique.CAIRS.Common.Actions.EquipmentServiceType(), deleteFunction, True)
        InitializeComponent()
        m_menuItem = menuItem
    End Sub

#End Region


    Protected Overrides Sub LoadDetails_BuildModel()
        MyBase.LoadDetails_BuildModel()

        ' Adds the kind flag derived from the menu item, keyed by the Is_Service_Type field name,
        ' after the base entries are in place.
        m_modelState.HashTable.Add(EquipmentServiceType.Fields.Is_Service_Type.ToString, IsServiceType)
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        'assign details grid
        m_grdAMC = amcDetails.TheGrid

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private ReadOnly Property IsServiceType() As Boolean
        Get
            ' Only option 1 counts as service; 0 or any other value gives an equipment type.
            Return m_menuItem.FormDisplayOption = 1
        End Get
    End Property

    Private WithEvents m_grdAMC As UltraGrid

    ''' <summary>
    ''' After an Inventory_Policy edit is cancelled, the cell holds its stored value again, so the
    ''' row is reset from that value rather than from editor text.
    ''' </summary>
    Private Sub m_grdBillableType_AfterCellCancelUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_grdAMC.AfterCellCancelUpdate
        If e.Cell.Column.Key = EquipmentServiceType.Fields.Inventory_Policy.ToString Then
            Dim lValue As Byte? = ConvHelper.TryByte(e.Cell.Value)
            ' A value that TryByte cannot read as a byte is handled the same as
            ' Do_Not_Track_Quantity.
            If Not lValue.HasValue OrElse lValue.Value = EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
                e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).SetValue(CByte(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity), False)
                e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).ValueList = GetValueList(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity)
            Else
                e.Cell.Row.Cells(EquipmentServiceType.Fields.Return_Policy.ToString).ValueList = GetValueList(EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires while the user is still editing, before the value is committed, so the policy is read
    ''' from the editor's current text instead of e.Cell.Value; with no resolved editor nothing
    ''' changes.
    ''' </summary>
    Private Sub m_grdBillableType_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_grdAMC.CellChange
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
    ''' Works on display text, not the stored byte: empty text, or the enum name with underscores
    ''' turned to spaces ("Do Not Track Quantity"), means no tracking.
    ''' </summary>
    Private Function IsNoneInventoryPolicy(ByVal policyName As String) As Boolean
        If policyName = String.Empty OrElse policyName = Replace(EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity.ToString, "_", " ") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The lookup table is copied so removing a row never changes the shared display data;
    ''' RemoveAt(1) drops the second row, so the copy needs at least two rows. With no lookup table,
    ''' an empty ValueList is returned and the cell offers no choices.
    ''' </summary>
    Private Function GetValueList(ByVal inventory_policy As EquipmentServiceType.InventoryPolicy) As IValueList
        Dim lTableName As String = Displays.DropDownTableName(EquipmentServiceType.Fields.Return_Policy.ToString)
        If amcDetails.DisplayData.Tables.Contains(lTableName) Then
            Dim lTable As New DataTable
            lTable = amcDetails.DisplayData.Tables(lTableName).Copy
            'if not manage inventory delete it
            If inventory_policy = EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
                lTable.Rows.RemoveAt(1)
            End If
            Return Displays.BuildDropdownFromDataTable(lTable, Nothing, ColumnStyle.Default)
        End If
        Return New ValueList
    End Function

End Class
