' Exportable object that writes nothing: its PDF, tab-text and XML export overrides all return
' False, and it reports its export as synchronous. Excel support stays off through the inherited
' default, so the base Excel entry points also return False for it.
Imports Infragistics.Documents.Report.Section
Imports Unique.CAIRS.Common.ExportBase

Namespace ExportBase

    Public Class CancelExportObject
        Inherits ExportableBaseObject


#Region "Not Implemented Methods"
        Public Overrides Function DoPDFExport(ByVal exportManager As UniqueExportBase, ByVal mySection As ISection, ByVal isFirstSection As Boolean) As Boolean
            Return False
        End Function

        Public Overrides Function DoTabTextExport(ByVal exportManager As UniqueExportBase) As Boolean
            Return False
        End Function

        Public Overrides Function DoXMLExport(ByVal exportManager As UniqueExportBase) As Boolean
            Return False
        End Function
#End Region

        Public Overrides ReadOnly Property ExportIsAsyncronous() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
