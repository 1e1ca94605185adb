' Manages note categories through DAOBase. Listing returns the categories for the schema name
' given in the model state, placed under "DTOList". Insert, update and delete all require the
' category-management privilege, take the wrapped category from "DTOSingle", check that it is new,
' existing or marked Deleted respectively, and then save it with history.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business

Public Class NoteCategory
    Inherits DAOBase
    Private Shared m_actionClass As Actions.NoteCategory

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.NoteCategory

        Dim helper As New DAOBaseHelper(m_actionClass, "Note Category")
        helper.SourceSchema = New Schema.NoteCategory

        Return helper
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        ' ObjectToString converts the SchemaName entry, and categories are fetched for that schema
        ' only.
        Dim schemaName As String = Utilities.StringManip.ObjectToString(p_modelState.HashTable("SchemaName"))
        Dim categories As List(Of DTO.Table.NoteCategory.DTOBasic) = Meta.Custom.NoteLibrary.FetchNoteCategories(schemaName)

        p_modelState.HashTable("DTOList") = categories
    End Sub
    Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim categoryDto As DTO.Model.DTOStateWrapper(Of DTO.Table.NoteCategory.DTOBasic)

        ' All three write paths check this same privilege; unlike notes there is no separate right
        ' per operation.
        m_UserPrivs.CoreUser.VerifyAllowManageCategories()

        categoryDto = p_modelState.HashTable("DTOSingle")

        If Not categoryDto.IsNew Then
            Throw New ApplicationException("Existing category cannot be saved as new.  Save failed.")
        End If

        categoryDto.SaveWithHistory(m_UserPrivs.CoreUser, True, False)
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim categoryDto As DTO.Model.DTOStateWrapper(Of DTO.Table.NoteCategory.DTOBasic)

        m_UserPrivs.CoreUser.VerifyAllowManageCategories()

        categoryDto = p_modelState.HashTable("DTOSingle")

        ' An existing category is required here, mirroring the IsNew check that insert makes the
        ' other way round.
        If categoryDto.IsNew Then
            Throw New ApplicationException("New category cannot be saved as existing.  Save failed.")
        End If

        categoryDto.SaveWithHistory(m_UserPrivs.CoreUser, True, False)
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Dim categoryDto As DTO.Model.DTOStateWrapper(Of DTO.Table.NoteCategory.DTOBasic)

        m_UserPrivs.CoreUser.VerifyAllowManageCategories()

        categoryDto = p_ModelState.HashTable("DTOSingle")

        ' A category not marked Deleted throws here, so SaveWithHistory is reached only for a
        ' deleted row.
        If categoryDto.GetRowState <> DataRowState.Deleted Then
            Throw New ApplicationException("Note category is not in a deleted state.  Invalid record state.  Delete failed.")
        End If

        categoryDto.SaveWithHistory(m_UserPrivs.CoreUser, True, False)
    End Sub
End Class
