' A contract for a display whose fields can be customized: it supplies a key and its field
' bindings.
Namespace BO.Customization
Public Interface IDisplayCustomization

    Function GetDisplayKey() As String
    Function FetchDisplayBinding() As List(Of IDisplayFieldBindingInfo)

End Interface
End Namespace
