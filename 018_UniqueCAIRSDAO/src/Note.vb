' Handles notes attached to other records, linked by their RelatedRecordGUID column. Listing
' fetches the notes of the record whose GUID is in the model state, for the current core user, and
' returns them wrapped as state-tracking DTOs under "DTOList". Insert, update and delete each
' check the user's note privilege first, take the wrapped note from "DTOSingle", reject it if its
' state does not fit the operation, and then call SaveWithHistory with the same arguments.
Imports System.Data.Common
Imports Unique.CAIRS.Core.Business

Public Class Note
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.Note

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New CAIRS.Common.Actions.Note

        Dim helper As New DAOBaseHelper(m_actionClass, "Note")

        ' Tells the base class which column holds the owning record's GUID.
        helper.ParentGuidFieldName = CAIRS.Common.Schema.Note.Fields.RelatedRecordGUID.ToString()
        helper.SourceSchema = New Common.Schema.Note

        Return helper
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        ' The GUID in the model state is the owning record's id, not a note's; ObjectToGuid
        ' converts it before it is passed on as text.
        Dim relGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim notes As List(Of Meta.Custom.NoteFields) = Meta.Custom.NoteLibrary.FetchNotes(relGuid.ToString, m_UserPrivs.CoreUser)
        ' Wrapping gives each note the IsNew and row-state checks that the insert, update and
        ' delete paths rely on.
        Dim dtoNotes As List(Of DTO.Model.DTOStateWrapper(Of Meta.Custom.NoteFields)) = DTO.Model.DTOWrapperFactory.CreateList(Of Meta.Custom.NoteFields)(notes, True)

        p_modelState.HashTable("DTOList") = dtoNotes
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
        Dim dtoToCore As DTO.Model.DTOStateWrapper(Of Meta.Custom.NoteFields)

        m_UserPrivs.CoreUser.VerifyAllowNoteDelete()

        dtoToCore = p_ModelState.HashTable("DTOSingle")

        ' Only a note already marked Deleted passes; anything else throws before any attachment is
        ' removed.
        If dtoToCore.GetRowState <> DataRowState.Deleted Then
            Throw New ApplicationException("Note is not in a deleted state.  Invalid record state.  Delete failed.")
        End If

        'First delete any file attachments
        Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.FileAttachments.DTOBasic).Delete(dtoToCore.DTO.GUID, CAIRS.Common.Schema.Note.Fields.RelatedRecordGUID.ToString)

        'Then, delete the note
        dtoToCore.SaveWithHistory(m_UserPrivs.CoreUser, True, False)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim dtoToCore As DTO.Model.DTOStateWrapper(Of Meta.Custom.NoteFields)

        m_UserPrivs.CoreUser.VerifyAllowNoteAdd()

        dtoToCore = p_modelState.HashTable("DTOSingle")

        ' Insert accepts only a new note and update accepts only an existing one, so a wrapper
        ' cannot be saved through the wrong path.
        If Not dtoToCore.IsNew Then
            Throw New ApplicationException("Existing note cannot be saved as new note.  Save failed.")
        End If

        dtoToCore.SaveWithHistory(m_UserPrivs.CoreUser, True, False)
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim dtoToCore As DTO.Model.DTOStateWrapper(Of Meta.Custom.NoteFields)

        m_UserPrivs.CoreUser.VerifyAllowNoteUpdate()

        dtoToCore = p_modelState.HashTable("DTOSingle")

        If dtoToCore.IsNew Then
            Throw New ApplicationException("New note cannot be saved as existing.  Save failed.")
        End If

        dtoToCore.SaveWithHistory(m_UserPrivs.CoreUser, True, False)
    End Sub
End Class
