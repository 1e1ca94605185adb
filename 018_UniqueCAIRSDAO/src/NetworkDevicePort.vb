' Configures Network Device Port records as children of a parent record and routes port-specific
' action keys to the network-device framework. Drilldown and dropdown loads go to the port and
' connection loaders, while connection saves and disconnects go to the save manager. Each receives
' the whole model state, so inputs and outputs travel in its hash table. Unrecognised keys fall
' through to the base class.
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class NetworkDevicePort
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.NetworkDevicePort
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.NetworkDevicePort()
        ' One display-list instance supplies both the parent GUID field name and the list display,
        ' so both settings come from the same definition.
        Dim l_coldisplay = New Common.Display.Keys.NetworkDevicePort.DisplayList
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Network Device Port") With {
                                                        .ParentGuidFieldName = l_coldisplay.ParentGUIDFieldName,
                                                        .SourceSchema = New Common.Schema.NetworkDevicePort
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "NetworkDevicePort.InsertUpdate"
        l_SBHelper.Displays.ListClass = l_coldisplay

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "NetworkDevicePort.LIST.ForSetup" : Framework.NetworkDevice.PortDrilldownLoader.LoadData(p_modelState)
            Case "NetworkDevicePort.LIST.LoadSinglePort" : Framework.NetworkDevice.PortDrilldownLoader.LoadSingle(p_modelState)
            Case "NetworkDevicePort.LIST.ForConnection" : Framework.NetworkDevice.ConnectionDrillDownLoader.LoadData(p_modelState)
            ' These update and delete keys reach SaveManager here rather than the base save or
            ' delete.
            Case "NetworkDevicePort.UPDATE.Connection" : Framework.NetworkDevice.SaveManager.Save(p_modelState)
            Case "NetworkDevicePort.DELETE.Disconnect" : Framework.NetworkDevice.SaveManager.Disconnect(p_modelState)
            Case "NetworkDevicePort.LIST.LoadConnectionDetail" : Framework.NetworkDevice.ConnectionDrillDownLoader.LoadSingle(p_modelState)
            Case "NetworkDevicePort.LIST.PortType" : Framework.NetworkDevice.ConnectionDrillDownLoader.ListPortTypeDropdown(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
End Class
