' Event-argument classes that carry a note or category view model to handlers. The note variant
' also has a Cancel flag that handlers can set.
Imports System.Windows
Imports Unique.WPFToolKit.Note

Namespace WPFForm
Public Class NoteActionEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Set only by the constructor.
    ''' </summary>
    Public ReadOnly Note As NoteViewModel

    Public Sub New(p_note As NoteViewModel)
        Me.Note = p_note
    End Sub

    Public Property Cancel As Boolean
End Class
End Namespace

Namespace WPFForm
Public Class CategoryActionEventArgs
    Inherits EventArgs

    Public ReadOnly Category As CategoryViewModel

    Public Sub New(p_category As CategoryViewModel)
        Me.Category = p_category
    End Sub
End Class
End Namespace
