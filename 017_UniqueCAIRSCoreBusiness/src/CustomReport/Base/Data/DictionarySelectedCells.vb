' Adds nothing to the root cell property manager; it only fixes Int16 keys and cell field values.
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport

Namespace CustomReport.Base.Data
Friend Class DictionarySelectedCells
    Inherits Common.Def.UIConcepts.Grid.Cell.RootCellPropertyManager(Of Int16, Cell.FieldValueClass)
    Public Sub New()
    End Sub

End Class
End Namespace
