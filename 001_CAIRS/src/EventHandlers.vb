''' <summary>
''' Delegate signatures for four events, each taking the sender as Object and a matching EventArgs
''' type that carries that event's data.
''' </summary>
Public Delegate Sub BeforeLoadDefaultGuidFromScriptHandler(ByVal s As Object, ByVal e As BeforeLoadDefaultGuidFromScriptEventArgs)
Public Delegate Sub ButtonChangedHandler(ByVal s As Object, ByVal e As ButtonChangedEventArgs)
Public Delegate Sub DeleteScriptsLoadedEventHander(ByVal s As Object, ByVal e As DeleteScriptsLoadedEventArgs)
Public Delegate Sub NumberChangedEventHandler(ByVal s As Object, ByVal e As NumberChangedEventArgs)
