' A serializable name and value pair, both held as strings.
Namespace GlobalSearch

    <Serializable> _
    Public Class SolrRecordField
        Public Property Name As String
        Public Property Value As String
    End Class


End Namespace
