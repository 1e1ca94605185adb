Imports WelbeNex.BO.Customization

Namespace Root.Binding
    ''' <summary>
    ''' What DisplayLoader fills while it loads a business object's display: the object, its display
    ''' customization and, once fetched, the field bindings to show.
    ''' </summary>
    Public Interface IDisplayLoadParamsBase
        Property BusinessObject As Unique.Base.IBusinessBase
        Property BindingLoader As IDisplayCustomization
        Property HeaderInfo As List(Of IDisplayFieldBindingInfo)
    End Interface
End Namespace
