' Configures Network Device records, including the billed-assignment association schema and the
' device-name field it uses. It adds lookup and connectivity data around the base steps. Select
' and insert-begin both run the base first and then add a GUID-keyed map of network device types
' under "NetworkDeviceType", so edit forms for new and existing devices get the same lookup. A
' custom list key loads connectivity for one device into "CustomDTOValue".
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase
Imports Unique.Framework.Connectivity
Imports Unique.CoreBase.Root

Public Class NetworkDevice
    Inherits DAOBase

#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.NetworkDevice
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.NetworkDevice()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Network Device") With {
                                                        .SourceSchema = New Common.Schema.NetworkDevice,
                                                        .BilledAssignmentAssocSchema = New Common.Schema.BilledAssignmentNetworkDeviceAssoc,
                                                        .BilledAssignmentPrimaryNameField = Common.Schema.NetworkDevice.Fields.Network_Device_Name.ToString
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "NetworkDevice.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.NetworkDevice.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "NetworkDevice.LIST.LoadConnectivity" : LoadConnectivity(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub LoadConnectivity(ByVal p_modelState As Utilities.ModelState)
        ' GUID is the device whose network connectivity is loaded; the new model is passed to
        ' LoadNetwork and then stored under "CustomDTOValue".
        Dim l_NetworkDeviceGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim l_model As New Framework.Connectivity.Model.MultipleConnectivityModel
        Unique.Framework.Connectivity.Data.ConnectivityLoader.LoadNetwork(l_model, l_NetworkDeviceGUID)
        p_modelState.HashTable("CustomDTOValue") = l_model

    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        ' The type map is added after the base select, so it sits beside whatever record data the
        ' base placed in the hash table.
        LoadDeviceTypeList(p_modelState)
    End Sub

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)
        LoadDeviceTypeList(p_modelState)
    End Sub
    Private Sub LoadDeviceTypeList(ByVal p_modelState As Utilities.ModelState)
        Dim _
            l_basiclist As List(Of DTO.Table.NetworkDeviceType.DTOBasic) =
                Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.NetworkDeviceType.DTOBasic).List(False)

        ' Sized to the list count so it does not grow while filling; assigning by index means a
        ' repeated GUID keeps the last item instead of throwing as Add would.
        Dim l_DeviceTypes As New Dictionary(Of Guid, DTO.Table.NetworkDeviceType.DTOBasic)(l_basiclist.Count)
        For Each l_device In l_basiclist
            l_DeviceTypes(l_device.GUID) = l_device
        Next
        p_modelState.HashTable("NetworkDeviceType") = l_DeviceTypes
    End Sub
End Class
