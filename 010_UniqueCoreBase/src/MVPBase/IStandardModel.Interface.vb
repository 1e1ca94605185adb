Namespace MVPBase
''' <summary>
''' Provides a way to differentiate between models set from the view and models set from the presenter.
''' </summary>
Public Interface IStandardModel(Of T)
    Inherits ICloneable

    ''' <summary>
    ''' This typed Clone sits beside ICloneable.Clone, so implementers provide both.
    ''' </summary>
    Function Clone() As T
End Interface
End Namespace
