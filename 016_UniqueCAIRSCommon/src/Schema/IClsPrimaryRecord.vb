' Names the field that holds a table's primary record value.
Namespace Schema

    Public Interface IClsPrimaryRecord

        ReadOnly Property FnPrimaryRecordField() As String

    End Interface

End Namespace
