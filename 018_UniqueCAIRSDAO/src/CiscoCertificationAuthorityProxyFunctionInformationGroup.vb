' Data access for Cisco Certification Authority Proxy Function information groups that uses
' DAOBase's standard behaviour. Settings creates a single list display, reads the parent GUID
' field name from it, and reuses that same instance as the list class, so the parent link and the
' list stay consistent.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO

Public Class CiscoCertificationAuthorityProxyFunctionInformationGroup
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoCertificationAuthorityProxyFunctionInformationGroup

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoCertificationAuthorityProxyFunctionInformationGroup
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Certification Authority Proxy Function Information")
        ' One instance serves both as the source of the parent field name and as the list display.
        Dim api As New Display.Keys.CiscoCertificationAuthorityProxyFunctionInformationGroup.DisplayList
        ReturnObject.ParentGuidFieldName = api.ParentGUIDFieldName
        ReturnObject.SourceSchema = New Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup
        ReturnObject.Displays.InsertUpdate = "CiscoCertificationAuthorityProxyFunctionInformationGroup.InsertUpdate"
        ReturnObject.Displays.ListClass = api
        Return ReturnObject
    End Function
End Class
