' Turns a wait state on or off and holds a skip-indicator flag.
Namespace BaseClass
Public Interface IWaitConfigCustom
    Sub TurnOnWait()
    Sub TurnOffWait()
    Property SkipLoadIndicator As Boolean
End Interface
End Namespace
