Option Explicit On

Imports Unique.Utilities
Imports Unique.CAIRS.Common

''' <summary>
''' The details of a network device (the generic record editor of the NetworkDevice actions) with
''' the two commands of its window: Add Port Range (numbered ports for the device) and Add GPS
''' Location (the receiver's position into the device's Latitude, Longitude and Elevation).
''' </summary>
Public Class FrmNetworkDeviceDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(Unique.CAIRS.Common.Actions.NetworkDevice.InsertBegin, Unique.CAIRS.Common.Actions.NetworkDevice.Insert, Unique.CAIRS.Common.Actions.NetworkDevice.Select, Unique.CAIRS.Common.Actions.NetworkDevice.Update, Nothing, True)
    End Sub

#Region "Port range"

    ''' <summary>
    ''' Asks for a first and last port number and adds a port (NetworkDevicePort) for every number
    ''' in between that the device does not have yet. The device must be saved first.
    ''' </summary>
    Friend Sub AddRange()
        If Me.IsNewRecord OrElse Me.GuidFieldValue = Guid.Empty Then
            DisplayMessage.Show("Please save the network device before adding ports.")
            Exit Sub
        End If

        Dim rangeDialog As New FrmSelectRange()
        Try
            Dim range As FrmSelectRange.SelectedRange = rangeDialog.ShowSelectRange(1, 1, Me, "Add Port Range", "First Port Number", "Last Port Number")
            If range.Cancelled Then Exit Sub
            If range.EndValue < range.StartValue Then
                DisplayMessage.Show("The last port number must not be smaller than the first.")
                Exit Sub
            End If
            Dim added As Integer = AddPorts(range.StartValue, range.EndValue)
            DisplayMessage.Show(added & " port(s) added.")
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        Finally
            rangeDialog.Dispose()
        End Try
    End Sub

    ''' <summary>Inserts the ports of the range the device lacks (NetworkDevicePort.INSERT with one row per port); returns how many.</summary>
    Private Function AddPorts(ByVal firstPort As Integer, ByVal lastPort As Integer) As Integer
        Dim schPort As New Schema.NetworkDevicePort
        Dim deviceGuid As Guid = Me.GuidFieldValue
        Dim existing As HashSet(Of String) = ExistingPortNumbers(deviceGuid)

        Dim dtPorts As New DataTable(schPort.TableName)
        dtPorts.Columns.Add(schPort.Fn(Schema.NetworkDevicePort.Fields.GUID), GetType(Guid))
        dtPorts.Columns.Add(schPort.Fn(Schema.NetworkDevicePort.Fields.NetworkDeviceGUID), GetType(Guid))
        dtPorts.Columns.Add(schPort.Fn(Schema.NetworkDevicePort.Fields.Device_Port_Number), GetType(Integer))
        For portNumber As Integer = firstPort To lastPort
            If existing.Contains(CStr(portNumber)) Then Continue For
            Dim row As DataRow = dtPorts.NewRow()
            row(0) = Guid.NewGuid()
            row(1) = deviceGuid
            row(2) = portNumber
            dtPorts.Rows.Add(row)
        Next
        If dtPorts.Rows.Count = 0 Then Return 0

        Dim ds As New DataSet
        ds.Tables.Add(dtPorts)
        Dim insertModel As New ModelState("NetworkDevicePort.INSERT")
        insertModel.HashTable.Add("DataSet", ds)
        If Not WinController.TransferControl(insertModel, Me, True) Then Return 0
        Return dtPorts.Rows.Count
    End Function

    ''' <summary>The port numbers the device has (NetworkDevicePort.LIST under the device's GUID).</summary>
    Private Function ExistingPortNumbers(ByVal deviceGuid As Guid) As HashSet(Of String)
        Dim numbers As New HashSet(Of String)
        Dim listModel As New ModelState("NetworkDevicePort.LIST")
        listModel.HashTable.Add("GUID", deviceGuid)
        If Not WinController.TransferControl(listModel, Me, False) Then Return numbers
        Dim ds As DataSet = TryCast(listModel.HashTable("DataSet"), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return numbers
        Dim portColumn As String = Schema.NetworkDevicePort.Fields.Device_Port_Number.ToString()
        If Not ds.Tables(0).Columns.Contains(portColumn) Then Return numbers
        For Each row As DataRow In ds.Tables(0).Rows
            If row.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(row(portColumn)) Then numbers.Add(CStr(row(portColumn)))
        Next
        Return numbers
    End Function

#End Region

#Region "GPS location"

    Friend Sub AddGPSLocation()
        GPS.Location.StartGetLocation(AddressOf GetLocationComplete)
    End Sub

    ''' <summary>The position arrives later; a closed form or a receiver without a position changes nothing.</summary>
    Private Sub GetLocationComplete(ByVal sender As Object, ByVal e As GPS.UpdateLocationEventArgs)
        Try
            If Me.IsDisposed Then Exit Sub
            Dim loc As GPS.Location = e.CurrentLocation
            If loc.IsUnknown Then
                DisplayMessage.Show("This action requires a compatible GPS receiver.  GPS position is not available from this system or the GPS receiver is not yet initialized.")
                Exit Sub
            End If
            Me(Schema.NetworkDevice.Fields.Latitude.ToString, True, False) = loc.Latitude
            Me(Schema.NetworkDevice.Fields.Longitude.ToString, True, False) = loc.Longitude
            Me(Schema.NetworkDevice.Fields.Elevation.ToString, True, False) = loc.Elevation
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

#End Region

End Class
