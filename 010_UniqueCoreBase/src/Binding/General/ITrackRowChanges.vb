' Reports whether a row has changes, and lets callers take the current values as the new initial
' values.
Namespace Binding.General

Public Interface ITrackRowChanges
    ReadOnly Property HasChanges As Boolean

    Sub SetCurrentValuesAsInitialValues()

End Interface
End Namespace
