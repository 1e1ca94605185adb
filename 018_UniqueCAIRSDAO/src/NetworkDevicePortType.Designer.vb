Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class NetworkDevicePortType
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.NetworkDevicePortType
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.NetworkDevicePortType()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Network Device Port Type") With {
                                                        .SourceSchema = New Common.Schema.NetworkDevicePortType
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "NetworkDevicePortType.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.NetworkDevicePortType.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

End Class
