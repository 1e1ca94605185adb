' Data access for Cisco Do Not Disturb groups that uses DAOBase's standard behaviour; Settings
' reads the parent GUID field name from the list display and reuses that instance as the list
' class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO

Public Class CiscoDoNotDisturbGroup
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoDoNotDisturbGroup

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoDoNotDisturbGroup
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Do Not Disturb")
        Dim api As New Display.Keys.CiscoDoNotDisturbGroup.DisplayList
        ReturnObject.ParentGuidFieldName = api.ParentGUIDFieldName
        ReturnObject.SourceSchema = New Schema.CiscoDoNotDisturbGroup
        ReturnObject.Displays.InsertUpdate = "CiscoDoNotDisturbGroup.InsertUpdate"
        ReturnObject.Displays.ListClass = api
        Return ReturnObject
    End Function

End Class
