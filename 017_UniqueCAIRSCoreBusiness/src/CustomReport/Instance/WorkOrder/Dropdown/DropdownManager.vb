' Work order dropdown factory for the custom report template editor: each override creates a fresh
' manager and returns its built DataTable. The special value and related field lists depend on the
' selected cell, receiving its data category or related table. With no selected cell those
' managers are built without it, and for special values that means only the base rows.
Namespace CustomReport.Instance.WorkOrder.Dropdown
Friend Class DropdownManager

    Inherits CustomReport.Base.Data.Dropdown.DropdownBase

    'Constructor
    Public Sub New(ByVal p_data As CustomReport.Base.Data.UIData)
        MyBase.New(p_data)
    End Sub


    'Overrides
    Friend Overrides Function DataCategoryDropdown() As DataTable
        Dim manager As New DataCategoryDropdownManager
        Return manager.BuildCustomDropdown()
    End Function

    Friend Overrides Function SpecialDataValueDropdown() As DataTable
        Dim manager As New SpecialValueDropdownManager
        If Data.SelectedCellData IsNot Nothing Then manager.DataCategory = Data.SelectedCellData.CellValueInTable.DataCategory
        Return manager.BuildCustomDropdown()
    End Function

    Friend Overrides Function RelatedFieldDropdown() As DataTable
        Dim manager As New RelatedFieldDropdownManager
        If Data.SelectedCellData IsNot Nothing Then manager.RelatedTableData = Data.SelectedCellData.CellValueInTable.RelatedTableData
        Return manager.BuildCustomDropdown()
    End Function

    Friend Overrides Function RelatedTableDropdown() As DataTable
        Dim manager As New RelatedTableDropdownManager
        Return manager.BuildCustomDropdown()
    End Function

End Class
End Namespace
