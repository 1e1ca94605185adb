' The port query that NetworkDevicePort.DropdownWithStatus (Schema/NetworkDevicePort.vb)
' reads through Framework.NetworkDevice: a device's ports of one mode, each with the cross connect
' that uses it (CrossNetworkDevicePort), if any.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.DTO.Reflection

Namespace Global.Unique.Framework.NetworkDevice

    ''' <summary>
    ''' One network device port: its GUID and number, and the cross connect linked to it through
    ''' CrossNetworkDevicePort (Nothing when the port is free).
    ''' </summary>
    <TableOrView("NetworkDevicePort")>
    Public Class PortConnectionDTO
        Implements Unique.CoreBase.DTO.IDTOBase

        <Column("GUID")>
        Public Property GUID As Guid
        <Column("Device_Port_Number")>
        Public Property DevicePortNumber As Integer
        <Column("CrossConnectGUID")>
        Public Property CrossConnectGUID As Guid?
    End Class

    ''' <summary>
    ''' Lists the ports of one device in one port mode, ordered by port number. A port used by
    ''' several cross connects comes once per cross connect.
    ''' </summary>
    Public Class QueryPortListByDevice
        Inherits BaseManagedQuery(Of PortConnectionDTO)

        Private m_posDevice As Integer
        Private m_posMode As Integer

        Public Sub New()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            Dim port As New Unique.DTO.Table.NetworkDevicePort.SchemaName
            Dim cross As New Unique.DTO.Table.CrossNetworkDevicePort.SchemaName

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(String.Join(", ", port.FnGUID(True), port.FnDevicePortNumber(True), cross.FnCrossConnectGUID(True)))
            sqlBuilder.AddFromClause()
            sqlBuilder.AddLeftOuterJoin(port.TableOrViewName(), port.FnGUID(), cross.TableOrViewName(), cross.FnNetworkDevicePortGUID(), True)
            sqlBuilder.AddWhereClause()
            m_posDevice = sqlBuilder.AddSQLExpression(port.FnNetworkDeviceGUID(True), "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            m_posMode = sqlBuilder.AddSQLExpression(port.FnDevicePortMode(True), "=", CByte(0), DbType.Byte).Value
            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(port.FnDevicePortNumber(True))
        End Sub

        ''' <summary>Runs the query for the device and the mode given.</summary>
        Public Function List(ByVal deviceGUID As Guid, ByVal mode As Unique.DTO.Table.NetworkDevicePort.PortMode) As List(Of PortConnectionDTO)
            m_dbCommand.Parameters(m_posDevice).Value = deviceGUID
            m_dbCommand.Parameters(m_posMode).Value = CByte(mode)
            Return BaseLoadAll()
        End Function
    End Class

End Namespace
