Namespace MVPBase
''' <summary>
''' Exposes the presenter as a master presenter that will pass itself to subviews
''' through a shared service
''' </summary>
Public Interface IMasterView
    Inherits IStandardView
    ''' <summary>
    ''' The master view exposes its presenter so that subviews can reach it.
    ''' </summary>
    Property Presenter As IMasterPresenter
End Interface
End Namespace
