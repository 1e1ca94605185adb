' Configures a DAOBase data-access object for auto number peer associations by passing the base
' constructor a helper that names the action class, source schema, insert/update display key and
' list display, so all record handling comes from the base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO


Public Class AutoNumberPeerAssociation
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.AutoNumberPeerAssociation

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.AutoNumberPeerAssociation
        Dim ret As New DAOBaseHelper(m_actionClass, "Auto Number Peer Association")
        ret.SourceSchema = New Common.Schema.AutoNumberPeerAssociation
        ret.Displays.InsertUpdate = "AutoNumberPeerAssociation.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.AutoNumberPeerAssociation.DisplayList

        Return ret
    End Function

End Class
