' Declares a read-write Boolean Cancel flag that implementing types must expose.
Namespace BaseClass.Cancel
Public Interface ICancellable
    Property Cancel() As Boolean
End Interface
End Namespace
