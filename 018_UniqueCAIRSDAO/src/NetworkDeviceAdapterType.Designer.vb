Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class NetworkDeviceAdapterType
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.NetworkDeviceAdapterType
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.NetworkDeviceAdapterType()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Network Device Adapter Type") With {
                                                        .SourceSchema = New Common.Schema.NetworkDeviceAdapterType
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "NetworkDeviceAdapterType.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.NetworkDeviceAdapterType.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
