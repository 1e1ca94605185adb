Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class CollectLocationPreference
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.CollectLocationPreference
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.CollectLocationPreference()
        Dim l_coldisplay = New Common.Display.Keys.CollectLocationPreference.DisplayList
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Collect Location Preference") With {
                                                        .ParentGuidFieldName = l_coldisplay.ParentGUIDFieldName,
                                                        .SourceSchema = New Common.Schema.CollectLocationPreference
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "CollectLocationPreference.InsertUpdate"
        l_SBHelper.Displays.ListClass = l_coldisplay

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
