' Data access for Cisco MLPP and confidential access level information groups that uses DAOBase's
' standard behaviour. Settings builds one list display, copies its parent GUID field name into the
' DAO configuration, and reuses the same instance as the list class under the display name "MLPP
' Information".
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO

Public Class CiscoMlppAndConfidentialAccessLevelInformationGroup
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoMlppAndConfidentialAccessLevelInformationGroup

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoMlppAndConfidentialAccessLevelInformationGroup
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "MLPP Information")
        Dim _tempObj = New Display.Keys.CiscoMlppAndConfidentialAccessLevelInformationGroup.DisplayList
        ReturnObject.ParentGuidFieldName = _tempObj.ParentGUIDFieldName
        ReturnObject.SourceSchema = New Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup
        ReturnObject.Displays.InsertUpdate = "CiscoMlppAndConfidentialAccessLevelInformationGroup.InsertUpdate"
        ReturnObject.Displays.ListClass = _tempObj
        Return ReturnObject
    End Function

End Class
