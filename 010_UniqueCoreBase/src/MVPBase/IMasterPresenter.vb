Namespace MVPBase

''' <summary>
''' Defines the presenter as a master presenter that will pass itself to subviews
''' through a shared service
''' </summary>
Public Interface IMasterPresenter
    ''' <summary>
    ''' The master presenter receives every subview that is added, as an Object.
    ''' </summary>
    Sub ViewAdded(view As Object)

End Interface
End Namespace
