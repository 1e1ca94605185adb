' Data access for the Cisco directory that uses only DAOBase's standard behaviour, set up by
' Settings with the action class, display name, schema, insert/update display key and list
' display.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO

Public Class CiscoDirectory
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoDirectory

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoDirectory
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Cisco Directory")
        ReturnObject.SourceSchema = New Schema.CiscoDirectory
        ReturnObject.Displays.InsertUpdate = "CiscoDirectory.InsertUpdate"
        ReturnObject.Displays.ListClass = New Display.Keys.CiscoDirectory.DisplayList
        Return ReturnObject
    End Function

End Class
