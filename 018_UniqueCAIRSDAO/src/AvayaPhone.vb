' Data access for Avaya phones that uses only DAOBase's standard behaviour, configured by Settings
' with the action class, a display name, the schema, the insert/update display key and the list
' display.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase

Public Class AvayaPhone
    Inherits DAOBase
    Private Shared m_actionClass As Actions.AvayaPhone

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.AvayaPhone
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Avaya Phone")
        ReturnObject.SourceSchema = New Schema.AvayaPhone
        ReturnObject.Displays.InsertUpdate = "AvayaPhone.InsertUpdate"
        ReturnObject.Displays.ListClass = New Display.Keys.AvayaPhone.DisplayList
        Return ReturnObject
    End Function

End Class
