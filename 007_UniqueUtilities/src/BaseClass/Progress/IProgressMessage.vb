' Declares a progress message that callers set directly or build from a prefix, plus a record
' counter and a change event.
Namespace BaseClass.Progress
Public Interface IProgressMessage
    Event ProgressMessageChanged(sender As Object, e As MessageEventArgs)

    Sub UpdateProgressMessage(newMessage As String)
    ReadOnly Property CurrentMessage As String
    Property CurrentRecord As Integer
    Sub UpdateStandardMessage(messagePrefix As String)
End Interface
End Namespace
