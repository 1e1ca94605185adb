' Declares view calls to begin and end a process, report progress text and show an exception.
Namespace MVPBase

Public Interface IProgressView
    Sub BeginProcess()

    Sub EndProcess()

    Sub UpdateProgress(ByVal progressText As String)

    Sub ShowError(ByVal ex As Exception)
End Interface
End Namespace
