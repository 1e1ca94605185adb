' Data access for Avaya registrations that uses DAOBase's standard behaviour; Settings takes the
' parent GUID field name from the list display and hands that same display instance to the base as
' the list class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase

Public Class AvayaRegistration
    Inherits DAOBase
    Private Shared m_actionClass As Actions.AvayaRegistration

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.AvayaRegistration
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Avaya Registration")
        Dim api As New Display.Keys.AvayaRegistration.DisplayList
        ' The parent link column comes from the list display, so the list and the DAO always agree
        ' on it.
        ReturnObject.ParentGuidFieldName = api.ParentGUIDFieldName
        ReturnObject.SourceSchema = New Schema.AvayaRegistration
        ReturnObject.Displays.InsertUpdate = "AvayaRegistration.InsertUpdate"
        ReturnObject.Displays.ListClass = api
        Return ReturnObject
    End Function

End Class
