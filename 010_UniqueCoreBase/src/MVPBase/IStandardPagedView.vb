' Extends IStandardView with a call that gives the view a page number.
Namespace MVPBase
Public Interface IStandardPagedView
    Inherits IStandardView

    Sub UpdatePageNumber(ByVal pageNumber As Integer)
End Interface
End Namespace
