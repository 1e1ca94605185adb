Namespace Actions
    ''' <summary>
    ''' An action class whose control numbers are associated with billing: the association schema.
    ''' </summary>
    Public Interface IActionControlNumberAssociation
        ReadOnly Property ControlNumberBillingAssociationSchema As Schema.IClsControlNumberBillingSchema
    End Interface
End Namespace
