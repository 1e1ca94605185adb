' Lists the columns of the ConnectivityMainWithPort view, taking each one from a schema object for
' cross connects, jacks, buildings, port details or network devices and naming it after the
' matching enum member. GetFields stores the collection in m_DbFields, and ViewFieldItem finds a
' column by the enum name it was added under.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

	Partial Public Class ConnectivityMainWithPort
		Implements IClsDatabaseView, IClsDataDefinition

#Region " Enumerations "

		Enum Fields

			GUID

			AssignmentGUID

			SiteGUID

			Building_Name

			BuildingGUID

			NetworkDevicePortGUID

			Network_Device_Identifier

			Device_Port_Number

			Floor

			Room

			Jack

			Connectivity_Misc_1

			Connectivity_Misc_2

			Connectivity_Misc_3

			Dedicated_Plant

			PortGUID

			Port

		End Enum

#End Region

		Public Readonly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' When the cache is empty it is filled through ViewFields before the lookup. The
				' lookup uses the enum's name because that is the name each column was added under
				' in GetFields.
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Each value read through a schema object's indexer by its Fields member is added under
		''' the view name given as the second argument. Columns come out in the order of these Add
		''' calls.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim objCrossConnection As New CrossConnect
			Dim oCrossJack As New CrossJack
			Dim objBuilding As New Building
			Dim oPortDetail As New PortDetail
			Dim objNetworkDevicePort As New CrossNetworkDevicePort
			Dim objNetworkDevicePorts As New NetworkDevicePort
			Dim objNetworkDevice As New NetworkDevice
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.GUID),
				Fields.GUID.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.AssignmentGUID),
				Fields.AssignmentGUID.ToString)

			m_DbFields.Add(objBuilding(Building.Fields.SiteGUID),
				Fields.SiteGUID.ToString)

			m_DbFields.Add(objBuilding(Building.Fields.Building_Name),
				Fields.Building_Name.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.BuildingGUID),
					Fields.BuildingGUID.ToString)

			' NetworkDevicePortGUID comes from CrossNetworkDevicePort, while Device_Port_Number
			' below is read from NetworkDevicePort, a different schema object.
			m_DbFields.Add(objNetworkDevicePort(CrossNetworkDevicePort.Fields.NetworkDevicePortGUID),
					Fields.NetworkDevicePortGUID.ToString)

			m_DbFields.Add(objNetworkDevice(NetworkDevice.Fields.Network_Device_Identifier),
				View.ConnectivityMainWithPort.Fields.Network_Device_Identifier.ToString)

			m_DbFields.Add(objNetworkDevicePorts(NetworkDevicePort.Fields.Device_Port_Number),
				Fields.Device_Port_Number.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.Floor),
				Fields.Floor.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.Room),
				Fields.Room.ToString)

			m_DbFields.Add(oCrossJack(CrossJack.Fields.Jack),
					Fields.Jack.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.Connectivity_Misc_1),
					Fields.Connectivity_Misc_1.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.Connectivity_Misc_2),
					Fields.Connectivity_Misc_2.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.Connectivity_Misc_3),
					Fields.Connectivity_Misc_3.ToString)

			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.Dedicated_Plant),
					Fields.Dedicated_Plant.ToString)

			' PortGUID is CrossConnect's DedicatedPortGUID, not a GUID from PortDetail; the Port
			' column beside it is PortDetail's Port_Name.
			m_DbFields.Add(objCrossConnection(CrossConnect.Fields.DedicatedPortGUID),
					View.ConnectivityMainWithPort.Fields.PortGUID.ToString)

			m_DbFields.Add(oPortDetail(PortDetail.Fields.Port_Name),
					Fields.Port.ToString)

			Return m_DbFields

		End Function

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property


	End Class
End Class
End Namespace
