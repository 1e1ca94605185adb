Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class NetworkDeviceType
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.NetworkDeviceType
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.NetworkDeviceType()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Network Device Type") With {
                                                        .SourceSchema = New Common.Schema.NetworkDeviceType
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "NetworkDeviceType.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.NetworkDeviceType.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
