' Describes the per-device port table and the drop-down that offers access ports when a connection
' is built. Each port belongs to one network device, is unique by device plus port number, and may
' refer to a port type; the device key is created with Cascade rules. The column list is built
' lazily on the first DBFields read, and the shared RelateToGUID and GUIDRelationship let the
' connection table key into ports and show them by number. DropdownWithStatus reads the device and
' the edited connection from the model state, queries that device's access ports, and keeps
' unconnected ones plus the one already chosen.
Option Strict On

Imports Unique.Utilities

Namespace Schema

	Public Class NetworkDevicePort
		Implements IClsDatabaseSchema, IClsDataDefinition

		''' <summary>
		''' Unlike the connection table, this adds its own table name as an action class alongside
		''' NetworkDevice.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim m As New Unique.Meta.DBSchema.MetaSchemaProperties
			m.ActionClass.Add("NetworkDevice")
			m.ActionClass.Add(Me.TblName)

			Return m
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return Me.TblName
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			Me.m_DbFields = New DBFieldCollection()
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NONE))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.NetworkDeviceGUID.ToString, True, GetType(System.Guid),,,,,, "Network device that has this port."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.PortTypeGUID.ToString, False, GetType(System.Guid),,, NetworkDevicePortType.GUIDRelationship,,,
									"The type of port.  Could be fiber, ethernet, coax, etc.  Ports of different types cannot be connected to each other.",,,
									True))
			' Stored as a byte whose values come from the PortMode enum, which also supplies the
			' drop-down choices through EnumDropdownManagerClass.
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Port_Mode.ToString, True, GetType(System.Byte),,,,,,
									"Determines whether the port connects as an access port, trunk port, or mixed (either) type.  Unknown port type cannot be used in a connection.", , New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.NetworkDevicePort.PortMode)()))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Port_Number.ToString, True, GetType(System.Int32),,,,,,
									"The port number.  The port is unique on a device."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Port_Name.ToString, False, GetType(System.String),,,,,,
									"The port name.  In many network devices this is a string identifier for the port, and like the port number, is unique for a device."))
			' Working defaults to true and Reserved to false, so a newly added port starts as
			' working and not reserved.
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Port_Is_Working.ToString, True, GetType(System.Boolean),, DbFieldDefault.DEFAULT_TRUE,,,,
									"Indicates whether the port is working or not.  If a port is not working, it will not be available for creating connections."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Port_Is_Reserved.ToString, True, GetType(System.Boolean),, DbFieldDefault.DEFAULT_FALSE,,,,
									"Indicates whether the port is reserved or not.  If a port is reserved, it will not be available for creating connections."))
			Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Port_Description.ToString, False, GetType(System.String),,, ,,,
									"An optional description which provides additional information about the port."))

			Return Me.m_DbFields
		End Function

		''' <summary>
		''' Built once through GetFields on first read, then the cached instance is returned.
		''' </summary>
		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If Me.m_DbFields Is Nothing Then
					Me.m_DbFields = Me.GetFields
				End If
				Return Me.m_DbFields
			End Get
		End Property

		''' <summary>
		''' Creates unique constraints in the specified dataset.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			'Make GUID has no duplicate values
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			{Me.Fn(Fields.GUID)})

			'Make device GUID + port number have no duplicate values
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName),
																			 {Me.Fn(Fields.NetworkDeviceGUID),
																								 Me.Fn(Fields.Device_Port_Number)})
		End Sub

		''' <summary>
		''' Port type uses Rule.None, while the device key passes Cascade for both delete and
		''' update.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			'Network Device Port type field GUID is related to GUID field in Network Device Port Type table to index Network Device Port types for display on this table
			NetworkDevicePortType.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.PortTypeGUID), Data.Rule.None,
															Data.Rule.None)
			NetworkDevice.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.NetworkDeviceGUID), Data.Rule.Cascade, Data.Rule.Cascade)

		End Sub

		''' <summary>
		''' Only PortTypeGUID gets a plain index; NetworkDeviceGUID already leads the
		''' device-plus-number unique constraint.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			CreateIndexNonUnique(dsNew.Tables(Me.TableName),
													{Me.Fn(Fields.PortTypeGUID)})
		End Sub

		Public Enum Fields
			GUID
			NetworkDeviceGUID
			Device_Port_Number
			Device_Port_Is_Working
			Device_Port_Is_Reserved
			Device_Port_Mode
			Device_Port_Name
			Device_Port_Description
			PortTypeGUID
		End Enum

		Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim s As String = WhichField.ToString()
				If IncludeTableInName Then
					s = Me.TableName & "." & s
				End If
				Return s
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				' User-facing text; none of the pairing rules it describes are applied by the
				' constraints in this class.
				Return "Port for a device.  Within a network, Trunk (incoming) ports may only connect to Access (outgoing) ports.  " & vbCrLf &
      "Trunk ports also connect to and provide service from both internal and external networks, such as the Internet.  " & vbCrLf &
      "Access ports may only connect to Trunk ports.  Access ports also connect to end devices like servers, workstations, phones, or other network devices such as routers.  " & vbCrLf &
      "Ports with a port mode of 'Mixed' can be used as either a trunk port or access port, but can only be used as one or the other.  " & vbCrLf &
      "Unknown ports may not be used in any port connections.  Ports can only be connected to other ports of the same type.  Ports with no specified port type may not be used in connections."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
		Private m_DbFields As Utilities.DBFieldCollection
		Private Const TblName As String = cSchemaTableNames.NetworkDevicePort

		''' <summary>
		''' Supplies the access-port drop-down; the model state's hash table must hold the device
		''' GUID under the Connectivity view's NetworkDeviceGUID name and the edited rows under
		''' "DataSet".
		''' </summary>
		Public Class DropdownWithStatus
			Inherits DBField.DropdownManagerClass

			Public Sub New()
				MyBase.New()
				' Marks this manager as supplying its own dropdown, which CustomDropdown builds.
				Me.m_hasCustomDropdown = True
			End Sub

			Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As System.Data.DataTable
				Dim devGUID As Guid = GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(View.Connectivity.Fields.NetworkDeviceGUID.ToString))
				Dim m As System.Data.DataSet
				Dim r As System.Data.DataRow
				m = CType(dropArgs.ModelState.HashTable("DataSet"), System.Data.DataSet)
				Dim includePort As Nullable(Of Guid) = New Nullable(Of Guid)
				' When a row is being edited, its current port is remembered so that port, though
				' already connected, stays selectable; with no rows includePort stays empty and
				' only free ports are listed.
				If IsDatasetWithRows(m) Then
					r = m.Tables(0).Rows(0)
					includePort = GuidHelper.TryOrNull(r.Item(View.Connectivity.Fields.NetworkDevicePortGUID.ToString))
				End If

				Dim ddTable As New Utility.DropdownTableStandard(Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown))
				' An empty table shaped for this drop-down, filled below with the port GUID as
				' value and the port number as text.
				Dim t As System.Data.DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(ddTable, False, False)
				Using p As New Framework.NetworkDevice.QueryPortListByDevice
					' Asks for the device's ports in PortMode.Access; the Using block disposes the
					' query object once the loop ends.
					For Each d As Framework.NetworkDevice.PortConnectionDTO In p.List(devGUID, Unique.DTO.Table.NetworkDevicePort.PortMode.Access)
						' Example: ports 1 (free), 2 (connected, and the edited row's port) and 3
						' (connected elsewhere) yield entries for 1 and 2 only.
						If Not d.CrossConnectGUID.HasValue Then
							ddTable.AddToTable(t, d.GUID, d.DevicePortNumber.ToString)
						ElseIf includePort.HasValue Then
							If includePort.Value = d.GUID Then
								ddTable.AddToTable(t, d.GUID, d.DevicePortNumber.ToString)
							End If
						End If
					Next
				End Using
				Return t
			End Function
		End Class

		Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
																	ByVal p_GUIDFieldToRelate As String,
																	ByVal DeleteRule As Data.Rule,
																	ByVal UpdateRule As Data.Rule)

			Dim tempCollection As New NetworkDevicePort
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tempCollection.TableName, p_GUIDFieldToRelate, tempCollection.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

		End Sub

		''' <summary>
		''' Field relationship to the port table in which the port number is displayed as a lookup field, or drop-down.
		''' </summary>
		Friend Shared Function GUIDRelationship(Optional ByVal customDisplayName As String = "") As DBField.SchemaRelationship
			' Keys on the port GUID and displays Device_Port_Number; the connection table passes
			' "Trunk Port" and "Access Port" as display names to tell its two port lookups apart.
			Dim tempCollection As New NetworkDevicePort
			Dim r As New DBField.SchemaRelationship(tempCollection, Fields.GUID.ToString, New String() {Fields.Device_Port_Number.ToString})
			r.CustomTranslatedFieldName = customDisplayName
			Return r
		End Function

	End Class
End Namespace
