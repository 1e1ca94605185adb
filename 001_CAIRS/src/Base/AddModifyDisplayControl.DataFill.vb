Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' What the data fill (ControlUtilities.Storage.DataFill.DataFillManager) asks of the record editor:
''' the kind of editor and whether a cell's field has a drop-down list and whether it is loaded.
''' </summary>
Partial Public Class AddModifyDisplayControl

    ''' <summary>The kind of editor (a single record by default; a mass update edits many records at once).</summary>
    Public Property ControlType As Unique.CAIRS.Common.Enums.AMCType = Unique.CAIRS.Common.Enums.AMCType.Standard

    ''' <summary>True when the cell's field offers a drop-down list (its column is marked as a drop-down, or a list is set on it).</summary>
    Public Function IsDropdownFieldColumn(ByVal cell As UltraGridCell) As Boolean
        If cell Is Nothing Then Return False
        If cell.Column.ValueList IsNot Nothing Then Return True
        Dim table As DataTable = Me.DisplayTable
        If table Is Nothing OrElse Not table.Columns.Contains(cell.Column.Key) Then Return False
        Return Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(table.Columns(cell.Column.Key))
    End Function

    ''' <summary>True when the drop-down list of the cell's field has been loaded (LoadDropDown sets it; ResetDropdown drops it).</summary>
    Public Function IsDropdownLoaded(ByVal cell As UltraGridCell) As Boolean
        Return cell IsNot Nothing AndAlso cell.Column.ValueList IsNot Nothing
    End Function

End Class

Namespace Global.Unique.CAIRS.Common.Enums

    ''' <summary>The kinds of record editor (AddModifyDisplayControl.ControlType).</summary>
    Public Enum AMCType
        Standard = 0
        MassUpdate = 1
    End Enum

End Namespace
