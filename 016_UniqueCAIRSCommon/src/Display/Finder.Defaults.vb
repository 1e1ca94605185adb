Namespace Display.Finder

    ''' <summary>
    ''' Shared tests used when a finder list decides which columns to show.
    ''' </summary>
    Public Module Defaults

        ''' <summary>
        ''' True when dataType is expectedType, or a Nullable of it.
        ''' </summary>
        Public Function CompareType(ByVal dataType As Type, ByVal expectedType As Type) As Boolean
            If dataType Is Nothing OrElse expectedType Is Nothing Then Return False
            If dataType Is expectedType Then Return True
            Dim underlying As Type = Nullable.GetUnderlyingType(dataType)
            Return underlying IsNot Nothing AndAlso underlying Is expectedType
        End Function

        ''' <summary>
        ''' True when the relationship leads to a related schema that defines at least one of its
        ''' lookup fields, so the related record has something to show in place of the key.
        ''' </summary>
        Public Function NestedReferenceExists(ByVal relationship As DBField.SchemaRelationship) As Boolean
            If relationship Is Nothing OrElse relationship.RelatedSchema Is Nothing Then Return False
            If relationship.LookupFields Is Nothing Then Return False
            Dim relatedFields As DBFieldCollection = relationship.RelatedSchema.DataFields
            If relatedFields Is Nothing Then Return False
            For Each lookupField As String In relationship.LookupFields
                If relatedFields.Item(lookupField) IsNot Nothing Then Return True
            Next
            Return False
        End Function

    End Module

End Namespace
