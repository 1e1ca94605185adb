Namespace Schema
''' <summary>
''' A beta table or view: it is created only when its Category is in the list of beta schema
''' turned on (TableCreationManagement.ShouldIncludeBetaSchema).
''' </summary>
Public Interface IClsBetaSchema
    ReadOnly Property Category() As String
End Interface
End Namespace
