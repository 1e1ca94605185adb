' Registers the Collect Location record type with the DAO base. The constructor builds a settings
' helper that names its action set, schema, edit display and list display class. Lists, selects
' and saves are left to the base class.
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class CollectLocation
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.CollectLocation
#End Region

#Region " New "
    Public Sub New()
        ' Settings runs on every construction, so each instance gets a fresh helper and the shared
        ' action field is replaced each time.
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.CollectLocation()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Collect Location") With {
                                                        .SourceSchema = New Common.Schema.CollectLocation
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "CollectLocation.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.CollectLocation.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
