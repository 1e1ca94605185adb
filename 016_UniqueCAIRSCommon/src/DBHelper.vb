''' <summary>
''' Builds an OleDb command builder for an adapter that wraps identifiers in generated SQL in square
''' brackets.
''' </summary>
Public Class DBHelper

    Public Shared Function CreateCommandBuilder(ByVal dataAdapter As OleDb.OleDbDataAdapter) As OleDb.OleDbCommandBuilder
        Dim oCB As New OleDb.OleDbCommandBuilder(dataAdapter)
        oCB.QuotePrefix = "["
        oCB.QuoteSuffix = "]"
        Return oCB
    End Function

End Class
