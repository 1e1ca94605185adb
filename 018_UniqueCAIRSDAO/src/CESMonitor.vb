' Records a heartbeat row for each machine in the monitor table and lists those rows. DoUpdate
' finds the row whose computer name matches this host, adding one if there is none. It stamps the
' row with the caller's check-in date, this host's IP list and the running version number, then
' writes the table back. ListCESInstances runs through a custom action key and returns the rows as
' DTOs, while DoList returns the raw table.
Imports System.Text
Imports Unique.CAIRS.Common
Imports Unique.CoreBase


Public Class CESMonitor
    Inherits DAOBase

#Region " --- class implementation --- "

    ''' <summary>
    ''' Shared across all instances and replaced by each constructor call through Settings, so
    ''' ManageCustomActionKey compares against the key of the most recently built action object.
    ''' </summary>
    Private Shared m_actionClass As Actions.CESMonitor

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Runs before the base constructor, so it can only touch shared state; it creates the action
    ''' object, keeps it in m_actionClass and points the helper at the monitor schema.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Actions.CESMonitor
        Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Keep track if CES is running by updating SQL every minute")


        helper.SourceSchema = New Schema.CESMonitor

        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.ListCESInstancesKey
                ListCESInstances(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The result goes under "DTOList", unlike DoList, which stores a DataTable under "DataTable",
    ''' so callers must read the key that matches the action they ran.
    ''' </summary>
    Private Sub ListCESInstances(ByVal p_modelState As Utilities.ModelState)
        Using command As New Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Unique.DTO.Table.CESMonitor.DTOBasic)
            Dim monitorList As List(Of Unique.DTO.Table.CESMonitor.DTOBasic) = command.LoadAll()
            p_modelState.HashTable("DTOList") = monitorList
        End Using
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim monitorSchema As New Schema.CESMonitor
        Dim dt As DataTable = DoSelectWithoutDisplay(monitorSchema.TableName)
        p_modelState.HashTable("DataTable") = dt
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        Dim monitorSchema As New Schema.CESMonitor
        Dim machineName As String = GetMachineName()
        Dim criteria As New Utilities.Search.Item(monitorSchema.Fn(Schema.CESMonitor.Fields.Computer_Name), "=", machineName, DbType.String)
        ' Filtering on Computer_Name gives each machine its own row; if several rows share a name,
        ' only the first is touched below.
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(monitorSchema.TableName, criteria)
        Dim lastModified As Date = CDate(p_modelState.HashTable(monitorSchema.Fn(Schema.CESMonitor.Fields.Last_Check_In_Date)))

        Dim dr As DataRow
        If Utilities.ADOMod.IsDataTableWithRows(dt) = False Then
            ' This is the first check-in for this machine, so a row with a fresh GUID is added to
            ' the same table and the single DoUpdateWithoutDisplay call below inserts it.
            dr = dt.NewRow
            dr(monitorSchema.Fn(Schema.CESMonitor.Fields.GUID)) = Guid.NewGuid
            dr(monitorSchema.Fn(Schema.CESMonitor.Fields.Last_Check_In_Date)) = lastModified
            dr(monitorSchema.Fn(Schema.CESMonitor.Fields.Computer_Name)) = machineName
            dt.Rows.Add(dr)
        Else
            dr = dt.Rows(0)
            dr(monitorSchema.Fn(Schema.CESMonitor.Fields.Last_Check_In_Date)) = lastModified
        End If
        dr(monitorSchema.Fn(Schema.CESMonitor.Fields.Additional_Information)) = GetAllIPAddresses()
        dr(monitorSchema.Fn(Schema.CESMonitor.Fields.CES_Version)) = CAIRS.Common.Schema.Version.VersionNumber

        MyBase.DoUpdateWithoutDisplay(dt)


    End Sub

    Private Function GetMachineName() As String
        Try
            Return System.Environment.MachineName
        Catch ex As Exception
            Return "(Unknown)"
        End Try
    End Function

    ''' <summary>
    ''' Builds "Local IP Addresses:" followed by each host address, each preceded by two spaces. Any
    ''' lookup error returns a message with the exception text instead, so the check-in still saves.
    ''' </summary>
    Private Function GetAllIPAddresses() As String
        Try
            Dim strResult As New StringBuilder
            Dim hostnameIP As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)

            strResult.Append("Local IP Addresses:")
            For Each addr As System.Net.IPAddress In hostnameIP.AddressList
                strResult.Append("  ")
                strResult.Append(addr.ToString)
            Next

            Return strResult.ToString
        Catch ex As Exception
            Return "(Unknown IP address:  Error - " & ex.Message & ")"
        End Try
    End Function

#End Region

End Class
