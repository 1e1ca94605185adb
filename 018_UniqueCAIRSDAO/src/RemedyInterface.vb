' Configures a DAOBase for Remedy interface records, with its schema, insert/update display key
' and list display class, and no parent link, leaving all actions to the base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO


Public Class RemedyInterface
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared m_actionClass As Common.Actions.RemedyInterface

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.RemedyInterface
        Dim ret As New DAOBaseHelper(m_actionClass, "Remedy Interface")
        ret.SourceSchema = New Common.Schema.RemedyInterface
        ret.Displays.InsertUpdate = "RemedyInterface.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.RemedyInterface.DisplayList
        Return ret
    End Function

End Class
