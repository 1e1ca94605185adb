' Turns a notes model into WPF view models and plugs a note manager control into a host panel.
' CustomBinding is the entry point: when it is handed a NoteMain, it creates a WPFNoteManager,
' assigns the model and adds the control to the panel. BindingHelper builds one NoteViewModel per
' NoteItem, copying each item's fields and sharing a single presenter across all of them.
Imports Unique.Bindable

Namespace Note
    Friend Class BindingHelper
        ''' <summary>
        ''' Creates instance of Noteviewmodel
        ''' </summary>
        Public Function CreateItemsSource(noteMain As Framework.Notes.Model.NoteMain, p_Presenter As INoteManagerPresenter) As ObjectModel.ObservableCollection(Of NoteViewModel)
            ' Items are added in NoteList order, so the collection mirrors the model's sequence;
            ' an empty list yields an empty collection.
            Dim output As New ObjectModel.ObservableCollection(Of NoteViewModel)

            For Each item As Framework.Notes.Model.NoteItem In noteMain.NoteList
                Dim itemview = CreateViewModelFromItem(item, p_Presenter)
                output.Add(itemview)
            Next

            Return output
        End Function

        Public Function CreateViewModelFromItem(boNote As Framework.Notes.Model.NoteItem, p_Presenter As INoteManagerPresenter) As NoteViewModel
            Dim wpfNote As NoteViewModel = New NoteViewModel(p_Presenter)
            ' Keeps a reference to the source item alongside the values copied below.
            wpfNote.FrameworkModel = boNote
            wpfNote.Guid = boNote.GUID
            SetWPFNoteOwnerName(boNote, wpfNote)

            ' A missing author GUID becomes Guid.Empty instead of failing.
            wpfNote.CreatedByGuid = boNote.AuthorGUID.GetValueOrDefault()
            wpfNote.CreationDate = boNote.DateOfNote.Value
            wpfNote.NoteSubject = boNote.Subject.Value
            wpfNote.NoteText = boNote.NoteText.Value
            wpfNote.RichNoteTextXML = boNote.RichNoteXML.Value

            wpfNote.NoteCategory = New CategoryViewModel(boNote.Category.Guid, boNote.Category.Value)

            ' Runs only after every field is assigned, so anything it reads from the view model is
            ' already filled in.
            wpfNote.RefreshDocument()

            Return wpfNote
        End Function

        Private Sub SetWPFNoteOwnerName(boNote As Framework.Notes.Model.NoteItem, wpfNote As NoteViewModel)
            Dim fieldText As String = boNote.Author.Value
            ' Null or empty author text gets a placeholder, so the displayed name is never blank.
            If String.IsNullOrEmpty(fieldText) = True Then
                wpfNote.CreatedByName = "(unknown user)"
            Else
                wpfNote.CreatedByName = fieldText
            End If
        End Sub
    End Class

    Public Class CustomBinding
        Implements Adaptive.Custom.IControlBinding

        Public Function CanBindValue(value As Object) As Boolean Implements Adaptive.Custom.IControlBinding.CanBindValue
            Dim canBind As Boolean
            ' Only a NoteMain qualifies; Nothing or any other type leaves the default False.
            If TypeOf value Is Framework.Notes.Model.NoteMain Then
                canBind = True
            End If

            Return canBind
        End Function

        Public Function TryBindCustomControl(prop As ExtendedPropertyInfo, value As Object, cntContainer As System.Windows.Controls.Panel, presenter As Unique.CoreBase.MVPBase.IMasterPresenter) As Boolean Implements Adaptive.Custom.IControlBinding.TryBindCustomControl
            ' Rejects other values before touching the panel, so nothing is added to the
            ' container.
            If Me.CanBindValue(value) = False Then Return False

            Dim noteMain As Framework.Notes.Model.NoteMain = CType(value, Framework.Notes.Model.NoteMain)


            Dim manager As New WPFNoteManager
            manager.IsEnabled = True
            manager.NoteMain = noteMain
            cntContainer.Children.Add(manager)

            ' The presenter is optional; without one, the control is still added but not
            ' registered.
            If presenter IsNot Nothing Then
                presenter.ViewAdded(manager)
            End If

            Return True

        End Function

    End Class
End Namespace
