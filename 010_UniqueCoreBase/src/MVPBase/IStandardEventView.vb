' Extends IStandardView with an event, carrying SelectedRecordEventArgs, for a change of the
' selected record.
Namespace MVPBase

Public Interface IStandardEventView
    Inherits IStandardView

    Event SelectedRecordChanged(sender As Object, e As SelectedRecordEventArgs)

End Interface
End Namespace
