' Table name plus note field names: GUID, title, HTML body, parent GUID, creator GUID and date.
Namespace Schema
Public Interface IClsHTMLNoteSchema

    ReadOnly Property TableName() As String

    ReadOnly Property FnNoteRecordGuid() As String
    ReadOnly Property FnNoteTitle() As String
    ReadOnly Property FnNoteDocumentBodyHTML() As String
    ReadOnly Property FnNoteParentGUID() As String
    ReadOnly Property FnNoteCreatedByUserGUID() As String
    ReadOnly Property FnNoteDateOfNote() As String

End Interface

End Namespace
