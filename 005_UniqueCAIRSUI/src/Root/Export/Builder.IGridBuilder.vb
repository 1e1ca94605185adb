Imports I_INFG = Infragistics.Documents.Report.Grid

Namespace Root.Export
    Partial Public MustInherit Class Builder

        ''' <summary>
        ''' Builds a report grid from a data reader under a master band: the columns, the reader,
        ''' the band and the style go in; each BuildGrid writes one grid.
        ''' </summary>
        Public Interface IGridBuilder
            Property LstColumns() As List(Of IGridColumnManager)
            Property Reader() As System.Data.Common.DbDataReader
            Property MasterBand() As Infragistics.Documents.Report.Band.IBand
            Property TextStyle() As Infragistics.Documents.Report.Text.Style
            Property AdditionalHeaderText() As String
            Property Allow4Digits() As Boolean
            ReadOnly Property CurrentGrid() As I_INFG.IGrid
            Sub BuildGrid()
            Sub BuildGrid(ByVal addBlankRowIfNoData As Boolean)
        End Interface

    End Class
End Namespace
