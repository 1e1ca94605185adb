' Serves file attachments linked to a parent record through the RelatedRecordGUID field, replacing
' the base select, list, insert and delete with calls into the note library. Each operation reads
' its input from the model state's hash table and passes the current user from m_UserPrivs, so the
' library gets user context on every call. Results go back into the same table under "DTOSingle"
' or "DTOList". A custom update key hands a file GUID and a note GUID to the library's attachment
' move.
Option Explicit On
Option Strict On

Imports System.Data.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Database.Data.DAOHelper
Imports Unique.DTO

Public Class FileAttachments
    Inherits DAOBase
    
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.FileAttachments
#End Region

#Region "New"

    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region
#Region "Class Settings"
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.FileAttachments
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "File Attachments") With {
                                                                                   .ParentGuidFieldName = "RelatedRecordGUID",
                                                                                   .SourceSchema = New Common.Schema.FileAttachments
                                                                                   }

        Return l_SBHelper
    End Function
#End Region

#Region "Custom Fields"

#End Region

#Region "Custom Action Key"

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            ' Any other key goes to the base class, so the standard action keys still work
            ' alongside the move.
            Case "FileAttachments.UPDATE.MoveAttachments" : DoMoveAttachments(p_modelState)
            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoMoveAttachments(p_modelState As ModelState)
        ' FileGUID and GUID both come from the caller's hash table and are passed to the note
        ' library's move call in that order.
        Dim l_FileGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("FileGUID"))
        Dim l_NoteGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim l_tablename As String = StringManip.ObjectToString(p_modelState.HashTable("Table_Name"))
        Unique.Meta.Custom.NoteLibrary.MoveFileAttachments(l_FileGuid, l_NoteGuid)

    End Sub
#End Region

#Region " DAO Overridden Methods "

    
    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        ' GUID here names the single attachment; the export-ready result replaces any "DTOSingle"
        ' entry, and the base select is not called.
        Dim l_inputGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        p_modelState.HashTable("DTOSingle") = Unique.Meta.Custom.NoteLibrary.FetchAttachmentToExport(l_inputGuid, m_UserPrivs.CoreUser)
    End Sub

    
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        ' Here GUID is the parent record's key, not an attachment's, and the list of its
        ' attachments goes to "DTOList".
        Dim l_parentGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        p_modelState.HashTable("DTOList") = Unique.Meta.Custom.NoteLibrary.FetchNoteAttachments(l_parentGUID, m_UserPrivs.CoreUser)
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        Dim l_AttachmentGUID As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))
        Unique.Meta.Custom.NoteLibrary.DeleteAttachment(l_AttachmentGUID, m_UserPrivs.CoreUser)

    End Sub
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        ' DirectCast throws if "DTOSingle" holds another type, so a FileAttachments.DTOBasic must
        ' be placed there before insert.
        Dim l_DTOList As DTO.Table.FileAttachments.DTOBasic = DirectCast(p_modelState.HashTable("DTOSingle"), DTO.Table.FileAttachments.DTOBasic)
        Unique.Meta.Custom.NoteLibrary.AddFileAttachment(l_DTOList, m_UserPrivs.CoreUser)

    End Sub
#End Region

End Class
