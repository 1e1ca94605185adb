' Supplies the fixed category "WorkTicket" to every schema class that inherits from this base.
Imports Unique.Utilities

Namespace Schema
Public MustInherit Class BaseWorkTicketBetaSchema
    Implements IClsBetaSchema

    Public ReadOnly Property Category() As String Implements IClsBetaSchema.Category
        Get
            Return "WorkTicket"
        End Get
    End Property
End Class
End Namespace
