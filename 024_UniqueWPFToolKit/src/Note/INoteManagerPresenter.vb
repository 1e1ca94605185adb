Namespace Note
    ''' <summary>
    ''' What the note views ask of the note manager that owns them: loading the notes of a record and
    ''' adding, editing, deleting and opening notes and their attached files.
    ''' </summary>
    Public Interface INoteManagerPresenter
        Property IsNewRecord As Boolean
        Sub LoadNotesAsync(ByVal p_parentGuid As Guid, ByVal isNewRecord As Boolean)
        Sub BeginAddNote()
        Sub BeginEditNote(ByVal note As NoteViewModel)
        Sub DeleteNote(ByVal note As NoteViewModel)
        Sub ToggleAllCollapseExpand(ByVal doExpand As Boolean)
        Sub AddFile(ByVal note As NoteViewModel)
        Sub AddLinkToFile(ByVal note As NoteViewModel)
        Sub OpenFile(ByVal file As FileAttachmentModel, ByVal openAsCopy As Boolean)
        Sub DeleteFile(ByVal file As FileAttachmentModel)
    End Interface
End Namespace
