' Exposes a settable list of beta category name strings.
Namespace Schema
Public Interface IClsBetaChangedSchema

    Property BetaCategoryList() As System.Collections.Generic.List(Of String)

End Interface
End Namespace
