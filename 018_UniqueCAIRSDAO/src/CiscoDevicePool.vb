' Keeps Cisco device pools per switch in the database and syncs them with the pool names read from
' the Cisco call manager. Import adds any missing pool names, and list, save and connection-load
' requests are routed by custom action keys. Every handler takes the switch GUID from the "GUID"
' key, and import and save both end by reloading the sorted list into "DTOList". m_actionClass is
' shared and is replaced each time an instance is built.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Model
Imports Unique.DTO.Table
Imports Unique.SwitchAPI.Cisco
Imports Unique.Utilities
Imports Unique.Utilities.Search
Public Class CiscoDevicePool : Inherits DAOBase
    ''' <summary>
    ''' Shared by all instances and reassigned by every Settings() call, so it holds the most
    ''' recently created action object.
    ''' </summary>
    Private Shared m_actionClass As Actions.CiscoDevicePool
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Actions.CiscoDevicePool
        Return New DAOBase.DAOBaseHelper(m_actionClass, "Cisco Device Pool") With
            {
                .SourceSchema = New Unique.CAIRS.Common.Schema.CiscoDevicePool
            }
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "CiscoDevicePool.UPDATE.ImportDevicePools"
                Me.ImportDevicePools(p_modelState)
            Case "CiscoDevicePool.LIST.LoadDevicePools"
                Me.LoadBySwitch(p_modelState)
            Case "CiscoDevicePool.UPDATE.SaveDevicePool"
                Me.Update(p_modelState)
            Case "CiscoDevicePool.SELECT.LoadConnection"
                Me.LoadConnection(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub ImportDevicePools(p_modelState As ModelState)
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim cucmPools As List(Of String) = CiscoDataAccess.GetDevicePools(p_modelState)
        Dim dbPools As List(Of DTO.Table.CiscoDevicePool.DTOBasic) = DAODataCommand.CommonQuery(Of DTO.Table.CiscoDevicePool.DTOBasic).List(switchGuid, "SwitchGUID")
        ' The dictionary ignores case, so "Default" in the database matches "DEFAULT" from the
        ' call manager.
        Dim dbCurrentDictionary As New Dictionary(Of String, DTO.Table.CiscoDevicePool.DTOBasic)(dbPools.Count, StringComparer.OrdinalIgnoreCase)
        For Each pool As DTO.Table.CiscoDevicePool.DTOBasic In dbPools
            dbCurrentDictionary(pool.DevicePool) = pool
        Next
        Dim added As Integer = 0
        For Each pool As String In cucmPools
            ' Only names not already stored are added, and new pools start with IncludeinSync
            ' False.
            If Not dbCurrentDictionary.ContainsKey(pool) Then
                Dim newDTOWrap As New DTOStateWrapper(Of DTO.Table.CiscoDevicePool.DTOBasic)
                newDTOWrap.StartNew(True)
                newDTOWrap.DTO.SwitchGUID = switchGuid
                newDTOWrap.DTO.DevicePool = pool
                newDTOWrap.DTO.IncludeinSync = False
                newDTOWrap.SaveAndAccept()
                ' Recording the new name stops repeats in the call manager list from being
                ' inserted twice. For example, "A", "a" and "A" produce one insert.
                dbCurrentDictionary(pool) = newDTOWrap.DTO
                added += 1
            End If
        Next
        ' Reloads the list so the caller gets the new pools together with the message showing how
        ' many were added.
        Me.LoadBySwitch(p_modelState)
        p_modelState.HashTable("ReturnMessage") = $"Device pools imported successfully.  {added} added."
    End Sub

    Private Sub LoadBySwitch(p_modelState As ModelState)
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim sch As New DTO.Table.CiscoDevicePool.SchemaName
        Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        ' Sorts by pool name and filters to the given switch, with no table prefix on either
        ' field.
        args.OrderByDefaultList.Add(New DAODataCommand.SortItem(sch.FnDevicePool(includeTableName:=False)))
        args.SearchGroup.Items.Add(New Item(sch.FnSwitchGUID(includeTableName:=False), "=", switchGuid, DbType.Guid, ""))
        Dim dbPools As List(Of DTO.Table.CiscoDevicePool.DTOBasic) = DAODataCommand.CommonQuery(Of DTO.Table.CiscoDevicePool.DTOBasic).List(args)
        p_modelState.HashTable("DTOList") = dbPools
    End Sub

    Private Sub LoadConnection(p_modelState As ModelState)
        Try
            Dim switchGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            Dim connDto As Unique.DTO.Table.SwitchConnection.DTOBasic = CiscoSwitchConnectionDTO.LoadBySwitchGuid(switchGuid)
            ' Add throws if the key already exists, and that exception is caught by the handler
            ' below.
            p_modelState.HashTable.Add("DTOSingle", connDto)
        Catch ex As Exception
            ' Only the exception message string is stored under this key, and nothing is rethrown.
            p_modelState.HashTable.Add("ExceptionObject", ex.Message)
        End Try
    End Sub

    Private Sub Update(p_modelState As ModelState)
        Dim dtoWList As List(Of DTOStateWrapper(Of DTO.Table.CiscoDevicePool.DTOBasic)) = CType(p_modelState.HashTable("DTOList"), List(Of DTOStateWrapper(Of Unique.DTO.Table.CiscoDevicePool.DTOBasic)))
        ' All wrappers are saved on one connection and one transaction.
        Using connMgr As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenAndBeginTransaction, Nothing)
            For Each dtoW As DTOStateWrapper(Of Unique.DTO.Table.CiscoDevicePool.DTOBasic) In dtoWList
                dtoW.SaveDTO(connMgr)
            Next
            ' The commit runs only after every save succeeds. If any save throws, the loop stops
            ' before this line.
            connMgr.CommitTransaction()
        End Using
        ' Replaces the posted wrapper list in "DTOList" with a fresh, sorted list of plain DTOs
        ' read from the database.
        Me.LoadBySwitch(p_modelState)
    End Sub
End Class
