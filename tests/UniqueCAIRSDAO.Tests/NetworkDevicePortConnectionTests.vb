' Exercises the port connection keys with the model objects a connection screen sends:
' NetworkDropModel rows for ports and devices, and PortConnectionModel pairs of an access and a
' trunk side. Each test instance gets new site, building and device GUIDs, and the constructor
' inserts those rows so AddPort can attach ports to the device. Run puts one named value, plus an
' optional port mode, in a ModelState and dispatches it. Connection pairs two drop models, and
' Count runs a scalar SQL count. The tests read NetworkDeviceConnection and CrossNetworkDevicePort
' directly to confirm what was written or refused.
Imports Unique.Utilities
Imports WindowsServiceController
Imports Unique.Framework.NetworkDevice
Imports PortMode = Unique.DTO.Table.NetworkDevicePort.PortMode

''' <summary>
''' The port connection screen's keys (NetworkDevicePort.LIST.ForSetup, UPDATE.Connection,
''' DELETE.Disconnect) through the in-process dispatcher, with the model values the screen sets:
''' the drill-down rows (NetworkDropModel) and the connection (PortConnectionModel).
''' </summary>
Public Class NetworkDevicePortConnectionTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Set per test instance, so every test works on its own device while sharing the class's
    ''' database.
    ''' </summary>
    Private ReadOnly m_site As Guid = Guid.NewGuid, m_building As Guid = Guid.NewGuid, m_device As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "Building", "Terminal", "NetworkDevice", "NetworkDevicePort", "NetworkDeviceConnection", "CrossConnect", "CrossJack", "CrossNetworkDevicePort", "NetworkDeviceAdapterType")
        ' Inserted in dependency order: the site, then the building in the site, then the device
        ' in both. {0}, {1} and {2} take the three GUIDs.
        Dim sql As String = "INSERT INTO Site (GUID, Site) VALUES ('{0}', 'North');" &
                            "INSERT INTO Building (GUID, SiteGUID, Building_Name) VALUES ('{1}', '{0}', 'Bldg 1');" &
                            "INSERT INTO NetworkDevice (GUID, Network_Device_Identifier, Network_Device_Name, SiteGUID, BuildingGUID) VALUES ('{2}', 'SW', 'Switch', '{0}', '{1}')"
        DaoTestDatabase.Execute(db.ConnectionString, String.Format(sql, m_site, m_building, m_device))
    End Sub

    ''' <summary>
    ''' Nothing here checks ms.Exception. Refusals are asserted with Assert.Throws, so for them the
    ''' dispatch must raise UniqueException out of TransferControl.
    ''' </summary>
    Private Shared Function Run(key As String, name As String, value As Object, Optional mode As PortMode? = Nothing) As ModelState
        Dim ms As New ModelState(key)
        ms.HashTable(name) = value
        ' Device_Port_Mode is set only when a mode is given.
        If mode.HasValue Then ms.HashTable("Device_Port_Mode") = mode.Value
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    ''' <summary>A port of the test's device, as the drill-down row the screen holds.</summary>
    Private Function AddPort(mode As PortMode, Optional portType As Guid? = Nothing, Optional reserved As Boolean = False) As NetworkDropModel
        Dim id As Guid = Guid.NewGuid
        ' With no port type the column is written as SQL NULL, not as a quoted GUID.
        Dim typeText As String = If(portType.HasValue, "'" & portType.Value.ToString & "'", "NULL")
        ' Every port is number 1 and working, and reserved only when asked. The mode is written as
        ' its Byte value.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO NetworkDevicePort (GUID, NetworkDeviceGUID, PortTypeGUID, Device_Port_Mode, Device_Port_Number, Device_Port_Is_Working, Device_Port_Is_Reserved) VALUES ('{0}', '{1}', {2}, {3}, 1, 1, {4})",
                                                                   id, m_device, typeText, CByte(mode), If(reserved, 1, 0)))
        ' RecordType marks the row as a port, the kind the drill-down loader uses for ports.
        Return New NetworkDropModel(id, "port") With {.RecordType = PortDrilldownLoader.PortRecordType}
    End Function

    ''' <summary>
    ''' Access and Trunk already exist on a new PortConnectionModel, so only their Port needs
    ''' setting.
    ''' </summary>
    Private Shared Function Connection(access As NetworkDropModel, trunk As NetworkDropModel) As PortConnectionModel
        Dim pair As New PortConnectionModel()
        pair.Access.Port = access
        pair.Trunk.Port = trunk
        Return pair
    End Function

    Private Function Count(sql As String) As Integer
        ' CInt of the first column of the first row; a COUNT(*) result is never null.
        Return CInt(DaoTestDatabase.Execute(m_db.ConnectionString, sql))
    End Function

    <Fact>
    Public Sub SaveWritesTheConnectionRowAndDisconnectRemovesIt()
        Dim access = AddPort(PortMode.Access), trunk = AddPort(PortMode.Trunk)

        Run("NetworkDevicePort.UPDATE.Connection", "Data", Connection(access, trunk))
        ' Exactly one row must match both port keys after the save.
        Assert.Equal(1, Count(String.Format("SELECT COUNT(*) FROM NetworkDeviceConnection WHERE AccessPortGUID = '{0}' AND TrunkPortGUID = '{1}'", access.Key, trunk.Key)))

        Dim ms = Run("NetworkDevicePort.DELETE.Disconnect", "Data", Connection(access, trunk))
        Assert.Equal(0, Count(String.Format("SELECT COUNT(*) FROM NetworkDeviceConnection WHERE AccessPortGUID = '{0}'", access.Key)))
        ' The model returned under Data comes back with the trunk port's Parent filled in with the
        ' device that holds the port.
        Assert.Equal(m_device, DirectCast(ms.HashTable("Data"), PortConnectionModel).Trunk.Port.Parent.Key)
    End Sub

    ''' <summary>A device's ports are listed for the side that they can take (Mixed for both).</summary>
    <Fact>
    Public Sub DrillDownListsTheDevicePortsOfTheSide()
        Dim access = AddPort(PortMode.Access), trunk = AddPort(PortMode.Trunk), mixed = AddPort(PortMode.Mixed)
        ' The device row is the drill-down parent, and its RecordType has the loader list its
        ' ports.
        Dim device As New NetworkDropModel(m_device, "Switch") With {.RecordType = PortDrilldownLoader.DeviceRecordType}

        ' The device goes in CustomValueRaw and the side in Device_Port_Mode. The ports come back
        ' under ReturnValue as an ObservableCollection.
        Dim listed = DirectCast(Run("NetworkDevicePort.LIST.ForSetup", "CustomValueRaw", device, PortMode.Trunk).HashTable("ReturnValue"), ObjectModel.ObservableCollection(Of NetworkDropModel))

        Assert.Contains(listed, Function(r) r.Key = trunk.Key)
        Assert.Contains(listed, Function(r) r.Key = mixed.Key)
        ' For the trunk side, the trunk and mixed ports are listed but the access port is not.
        Assert.DoesNotContain(listed, Function(r) r.Key = access.Key)
    End Sub

    ''' <summary>Ports that cannot take the connection are refused and nothing is written.</summary>
    <Fact>
    Public Sub SaveRefusesPortsThatCannotBeConnected()
        Dim ethernet As Guid = Guid.NewGuid
        ' Four refused pairs: trunk on both sides, a reserved access port, an Unknown-mode port,
        ' and port types that differ (ethernet against a random type).
        Dim refused = {Connection(AddPort(PortMode.Trunk), AddPort(PortMode.Trunk)),
                       Connection(AddPort(PortMode.Access, reserved:=True), AddPort(PortMode.Trunk)),
                       Connection(AddPort(PortMode.Unknown), AddPort(PortMode.Trunk)),
                       Connection(AddPort(PortMode.Access, ethernet), AddPort(PortMode.Trunk, Guid.NewGuid))}
        Dim before As Integer = Count("SELECT COUNT(*) FROM NetworkDeviceConnection")

        For Each pair In refused
            Assert.Throws(Of UniqueException)(Sub() Run("NetworkDevicePort.UPDATE.Connection", "Data", pair))
        Next
        ' The same port type on both sides of an access and a trunk port is accepted.
        Dim connected = Connection(AddPort(PortMode.Access, ethernet), AddPort(PortMode.Trunk, ethernet))
        Run("NetworkDevicePort.UPDATE.Connection", "Data", connected)
        ' The access port already connected above is refused a second trunk.
        Assert.Throws(Of UniqueException)(Sub() Run("NetworkDevicePort.UPDATE.Connection", "Data", Connection(connected.Access.Port, AddPort(PortMode.Trunk, ethernet))))

        ' Of all the pairs tried, only the accepted one was written, so the count rises by exactly
        ' 1.
        Assert.Equal(before + 1, Count("SELECT COUNT(*) FROM NetworkDeviceConnection"))
    End Sub

    ''' <summary>Disconnect removes only the connection of the two sides given: other sides are refused.</summary>
    <Fact>
    Public Sub DisconnectRefusesSidesThatAreNotConnectedToEachOther()
        Dim access = AddPort(PortMode.Access), trunk = AddPort(PortMode.Trunk)
        Run("NetworkDevicePort.UPDATE.Connection", "Data", Connection(access, trunk))

        ' The access port is connected, but to another trunk, so this disconnect is refused.
        Assert.Throws(Of UniqueException)(Sub() Run("NetworkDevicePort.DELETE.Disconnect", "Data", Connection(access, AddPort(PortMode.Trunk))))

        ' The original connection is still there after the refusal.
        Assert.Equal(1, Count(String.Format("SELECT COUNT(*) FROM NetworkDeviceConnection WHERE AccessPortGUID = '{0}'", access.Key)))
    End Sub

    ''' <summary>A jack (a CrossConnect row) is tied to an access port by a CrossNetworkDevicePort row; a trunk port is refused.</summary>
    <Fact>
    Public Sub JackConnectsToAnAccessPortOnly()
        Dim jackId As Guid = Guid.NewGuid
        ' The jack is a CrossConnect row in the test's building.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO CrossConnect (GUID, BuildingGUID, Dedicated_Plant, Include_In_911, Floor, Room) VALUES ('{0}', '{1}', 0, 0, '1', '101')", jackId, m_building))
        ' The jack model takes the trunk slot of the pair.
        Dim jack As New CrossJackDropModel With {.Key = jackId}

        Assert.Throws(Of UniqueException)(Sub() Run("NetworkDevicePort.UPDATE.Connection", "Data", Connection(AddPort(PortMode.Trunk), jack)))
        Dim access = AddPort(PortMode.Access)
        Run("NetworkDevicePort.UPDATE.Connection", "Data", Connection(access, jack))

        ' The saved tie links the jack to the access port with jack port number 1.
        Assert.Equal(1, Count(String.Format("SELECT COUNT(*) FROM CrossNetworkDevicePort WHERE CrossConnectGUID = '{0}' AND NetworkDevicePortGUID = '{1}' AND Jack_Port_Number = 1", jackId, access.Key)))
    End Sub

End Class
