' Delegate for a monitoring-complete event, carrying its details in MonitoringCompleteEventArgs.
Namespace UICore
    Public Delegate Sub MonitoringCompleted(ByVal sender As Object, ByVal e As MonitoringCompleteEventArgs)
End Namespace
