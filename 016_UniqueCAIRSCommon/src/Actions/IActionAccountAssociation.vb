Namespace Actions
    ''' <summary>
    ''' An action class whose records are associated with billing accounts: the association schema and the account search key.
    ''' </summary>
    Public Interface IActionAccountAssociation
        ReadOnly Property AccountAssociationSchema As Schema.Interfaces.IClsAccountAssociationSchema
        ReadOnly Property ListSearchAccountKey As String
    End Interface
End Namespace
