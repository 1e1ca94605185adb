' Generic contract whose Copy method must return a value of type T.
Namespace BaseClass
Public Interface IDeepCopy(Of T)
    Function Copy() As T
End Interface
End Namespace
