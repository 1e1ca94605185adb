' Data access for Cisco device information groups that uses DAOBase's standard behaviour,
' configured with a list display whose parent GUID field name becomes the DAO's parent link, with
' that same instance serving as the list class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO

Public Class CiscoDeviceInformationGroup
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoDeviceInformationGroup

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoDeviceInformationGroup
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Device Information")
        Dim api As New Display.Keys.CiscoDeviceInformationGroup.DisplayList
        ReturnObject.ParentGuidFieldName = api.ParentGUIDFieldName
        ReturnObject.SourceSchema = New Schema.CiscoDeviceInformationGroup
        ReturnObject.Displays.InsertUpdate = "CiscoDeviceInformationGroup.InsertUpdate"
        ReturnObject.Displays.ListClass = api
        Return ReturnObject
    End Function
End Class
