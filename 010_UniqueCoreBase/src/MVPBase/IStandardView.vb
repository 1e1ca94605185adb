' Base view contract: it inherits the progress members of IProgressView and adds Bind, which takes
' an IBindingInfo.
Namespace MVPBase

Public Interface IStandardView
    Inherits IProgressView

    Sub Bind(ByVal e As IBindingInfo)

End Interface
End Namespace
