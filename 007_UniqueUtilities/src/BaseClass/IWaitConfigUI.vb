' Exposes one read-only flag that tells callers whether to skip a control.
Namespace BaseClass
Public Interface IWaitConfigUI
    ReadOnly Property SkipControl As Boolean
End Interface
End Namespace
