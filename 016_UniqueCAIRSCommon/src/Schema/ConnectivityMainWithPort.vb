' Defines the ConnectivityMainWithPort view. It starts from the cross-connect table and adds the
' cross-connect's dedicated port details, its building, and the network device behind its linked
' port. CreateViewSelectQueryText renders the cached ViewFields as the SELECT clause, then appends
' a chain of left joins ending with the location-matched cross jack. Fn names the view's columns
' with or without the view prefix.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore.DAOSqlJoin
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View


  ''' <summary>
  ''' Combined view
  ''' </summary>
  Partial Public Class ConnectivityMainWithPort
    Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "Schema specific code"

    ''' <summary>
    ''' Registers the literal "Connectivity" as the action class, the same value the Connectivity
    ''' view registers.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim metaprop = New MetaSchemaProperties
      metaprop.ActionClass.Add("Connectivity")
      Return metaprop
    End Function

#End Region


#Region "View interface"

    Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim CrossConnect = New Schema.CrossConnect
        Dim CrossJack = New Schema.CrossJack
        Dim Bldg = New Schema.Building
        Dim PortDetail = New Schema.PortDetail

        Dim CrossX = New Schema.CrossNetworkDevicePort
        Dim NetworkDevicePort = New Schema.NetworkDevicePort
        Dim NetworkDevice = New Schema.NetworkDevice

        Dim sb = New StringBuilder(1500)

        sb.Append(View.CreateSelectClause(ViewFields, databaseType))

        sb.Append(FROM)
        ' This is the first join and the only one passing True. It links the dedicated port
        ' through DedicatedPortGUID, so a cross-connect with no dedicated port keeps its row, with
        ' NULL port details.
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.DedicatedPortGUID), PortDetail.TableName, PortDetail.Fn(Schema.PortDetail.Fields.GUID), True))
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.BuildingGUID), Bldg.TableName, Bldg.Fn(Schema.Building.Fields.GUID)))
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.Fn(Schema.CrossConnect.Fields.GUID), CrossX.TableName, CrossX.Fn(Schema.CrossNetworkDevicePort.Fields.CrossConnectGUID)))
        sb.Append(ADOMod.SQLLeftOuterJoin(CrossX.TableName, CrossX.Fn(Schema.CrossNetworkDevicePort.Fields.NetworkDevicePortGUID), NetworkDevicePort.TableName, NetworkDevicePort.Fn(Schema.NetworkDevicePort.Fields.GUID)))
        ' The device is reached from the port, and the port through the link row, so these three
        ' joins must stay in this order.
        sb.Append(ADOMod.SQLLeftOuterJoin(NetworkDevicePort.TableName, NetworkDevicePort.Fn(Schema.NetworkDevicePort.Fields.NetworkDeviceGUID), NetworkDevice.TableName, NetworkDevice.Fn(Schema.NetworkDevice.Fields.GUID)))

        ' The jack matches only when GUID, building, floor and room are all equal, as in the
        ' Connectivity view; a NULL on either side of any pair leaves the jack columns NULL.
        sb.Append(" LEFT OUTER JOIN " & CrossJack.TableName & [ON] & CrossConnect.Fn(Schema.CrossConnect.Fields.GUID, True) & "=" _
                                      & CrossJack.Fn(Schema.CrossJack.Fields.CrossConnectGUID, True) & [AND] _
                                      & CrossConnect.Fn(Schema.CrossConnect.Fields.BuildingGUID, True) & "=" _
                                      & CrossJack.Fn(Schema.CrossJack.Fields.BuildingGUID, True) & [AND] _
                                      & CrossConnect.Fn(Schema.CrossConnect.Fields.Floor, True) & "=" _
                                      & CrossJack.Fn(Schema.CrossJack.Fields.Floor, True) & [AND] _
                                      & CrossConnect.Fn(Schema.CrossConnect.Fields.Room, True) & "=" _
                                      & CrossJack.Fn(Schema.CrossJack.Fields.Room, True))

        Return sb.ToString
      End Get
    End Property

    ''' <summary>
    ''' With includeTableName the enum member's name is prefixed by ViewName and a dot; otherwise
    ''' the bare member name is returned.
    ''' </summary>
    Public ReadOnly Property [Fn](whichField As ConnectivityMainWithPort.Fields, Optional includeTableName As Boolean = False) As String
      Get
        If includeTableName Then
          Return Me.ViewName & "." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

    ''' <summary>
    ''' Built by GetFields on first access, then reused from m_DbFields on every later call.
    ''' </summary>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields

      End Get
    End Property

#End Region

    ''' <summary>
    ''' Cache for ViewFields; Nothing until first access.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

  End Class
End Class
End Namespace
