' Event data carrying one NoteViewModel, set by the constructor but still writable.
Namespace Note
    Public Class NoteEventArgs
        Inherits EventArgs

        Public Sub New(ByVal p_note As NoteViewModel)

            Me.Note = p_note

        End Sub

        Public Property Note As NoteViewModel

    End Class

End Namespace
