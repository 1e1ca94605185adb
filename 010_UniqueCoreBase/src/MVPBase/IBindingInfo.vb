' Carries a binding source object; IStandardView.Bind receives it as its argument.
Namespace MVPBase
Public Interface IBindingInfo

    Property BindingSource As Object

End Interface
End Namespace
