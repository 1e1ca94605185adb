' Handles types of service entirely through the base class; Settings wires the schema, the
' insert/update display and the action class's list display, and replaces the shared action object
' on each construction.
Imports Unique.CAIRS.Common

Public Class TypeOfService
    Inherits DAOBase

#Region " --- Class Implementation --- "

    Private Shared m_actionClass As Actions.TypeOfService

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Actions.TypeOfService
        Dim helper As New DAO.DAOBase.DAOBaseHelper(m_actionClass, "Type of Service")
        helper.SourceSchema = New Schema.TypeOfService
        helper.Displays.InsertUpdate = "TypeOfService.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList

        Return helper
    End Function

#End Region

End Class
