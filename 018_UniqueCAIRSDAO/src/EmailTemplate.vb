' Sets up the email template data-access class on top of DAOBase. The shared Settings function
' builds the helper that is handed to the base constructor, naming the source schema and the
' display keys. DoUpdate sends each DTO in the model state's "DTOList" entry through a standard
' update command when that entry exists, and otherwise falls back to the base update.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Core.Business

Public Class EmailTemplate
    Inherits DAO.DAOBase

#Region "Settings"

    Private Shared m_actionClass As Common.Actions.EmailTemplate

    Public Sub New()
        MyBase.New(EmailTemplate.Settings())
    End Sub

    Private Shared Function Settings() As DAO.DAOBase.DAOBaseHelper
        ' This runs on every construction, so the shared action class is replaced each time an
        ' instance is made.
        m_actionClass = New Common.Actions.EmailTemplate
        Dim dbh As DAO.DAOBase.DAOBaseHelper = New DAO.DAOBase.DAOBaseHelper(m_actionClass, "Email Template")

        ' Add custom settings here...
        dbh.SourceSchema = New Unique.CAIRS.Common.Schema.EmailTemplate
        dbh.Displays.InsertUpdate = "EmailTemplate.InsertUpdate"
        dbh.Displays.ListClass = m_actionClass.DisplayList

        Return dbh
    End Function

#End Region

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        If p_modelState.HashTable.Contains("DTOList") Then
            Dim DTOList As List(Of Unique.DTO.Table.EmailTemplate.DTOUpdate) = p_modelState.HashTable("DTOList")
            Using DAODataCommand As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of Unique.DTO.Table.EmailTemplate.DTOUpdate)
                For Each DTO As Unique.DTO.Table.EmailTemplate.DTOUpdate In DTOList
                    DAODataCommand.Update(DTO)
                Next
            End Using
        Else
            MyBase.DoUpdate(p_modelState)
        End If
    End Sub

End Class
