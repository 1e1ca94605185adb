' Callback receiving an asynchronous gateway result, as passed to FetchAsync.
Namespace Gateway
Public Delegate Sub GatewayAsyncCompleted(ByVal sender As Object, ByVal e As AsyncGatewayEventArgs)
End Namespace
