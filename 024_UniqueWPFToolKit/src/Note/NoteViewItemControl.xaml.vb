' Forwards the button and check box actions of a single note item to the note manager presenter.
' Each handler takes the NoteViewModel from the sender's DataContext. If none is found, it warns
' the user and stops; otherwise it calls the presenter held by that note.
Imports System.Windows
Imports System.Windows.Controls

Namespace Note
    Partial Public Class NoteViewItemControl
        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
        End Sub

        Private Function GetNoteFromSender(sender As Object) As NoteViewModel
            Dim ctrl As Control
            ' Casts to Control rather than Button, so the same lookup serves both the buttons and
            ' the expand check box.
            ctrl = CType(sender, Control)
            Dim obj As NoteViewModel
            obj = TryCast(ctrl.DataContext, NoteViewModel)
            Return obj
        End Function

        Private Function IsNoteAvailable(note As NoteViewModel) As Boolean
            If note Is Nothing Then
                MsgBox("Unable to locate the reference to the note.", MsgBoxStyle.Exclamation)
                Return False
            End If
            Return True
        End Function

        Private Sub btnEdit_Click(sender As Object, e As RoutedEventArgs)
            Dim selectednote As NoteViewModel = GetNoteFromSender(sender)
            If IsNoteAvailable(selectednote) = False Then
                Return
            End If

            selectednote.Presenter.BeginEditNote(selectednote)
        End Sub

        Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs)
            Dim selectednote As NoteViewModel = GetNoteFromSender(sender)
            If IsNoteAvailable(selectednote) = False Then
                Return
            End If

            selectednote.Presenter.DeleteNote(selectednote)
        End Sub

        Private Sub chkExpandNote_Checked(sender As Object, e As RoutedEventArgs)
            Dim selectednote As NoteViewModel = GetNoteFromSender(sender)
            If IsNoteAvailable(selectednote) = False Then
                Return
            End If

            ' Check and uncheck pass True and False to a single method. The note itself is not
            ' passed; it only supplies the presenter.
            selectednote.Presenter.ToggleAllCollapseExpand(True)
        End Sub

        Private Sub chkExpandNote_Unchecked(sender As Object, e As RoutedEventArgs)
            Dim selectednote As NoteViewModel = GetNoteFromSender(sender)
            If IsNoteAvailable(selectednote) = False Then
                Return
            End If

            selectednote.Presenter.ToggleAllCollapseExpand(False)
        End Sub
    End Class
End Namespace
