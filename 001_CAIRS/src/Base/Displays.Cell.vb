Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The drop-down lists of single cells (a cell's own list, set on the cell).
''' </summary>
Partial Public NotInheritable Class Displays

    ''' <summary>Gives a cell an empty drop-down list; clearValue also empties the cell.</summary>
    Public Shared Sub BuildEmptyDropdownForCell(ByVal grid As UltraGrid, ByVal cell As UltraGridCell, Optional ByVal clearValue As Boolean = False)
        If cell Is Nothing Then Exit Sub
        cell.ValueList = New ValueList()
        If clearValue Then cell.Value = DBNull.Value
    End Sub

    Private Shared Sub SetCellValueList(ByVal cell As UltraGridCell, ByVal list As ValueList)
        cell.ValueList = list
    End Sub

End Class
