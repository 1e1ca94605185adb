Partial Public Class PropertyDetail(Of DataType)

    ''' <summary>
    ''' A property with no transfer name: it is not filled from or written to a DTO.
    ''' </summary>
    Public Sub New(propName As String)
        Me.New(propName, String.Empty)
    End Sub

End Class
