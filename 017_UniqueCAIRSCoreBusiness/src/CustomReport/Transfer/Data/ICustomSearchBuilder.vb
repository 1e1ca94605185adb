' Contract for building a search Group from a related row and its child table.
Imports Unique.Utilities.Search

Namespace CustomReport.Transfer.Data
    Public Interface ICustomSearchBuilder

        Function BuildSearchGroup(trRelated As Row, childTable As Table) As Group

    End Interface
End Namespace
