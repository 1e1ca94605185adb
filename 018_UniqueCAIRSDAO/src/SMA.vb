' Serves switch-management requests by mapping an action key to work on a shared ModelState. Two
' keys go straight to the Framework.SMA connection manager and cache, and the others run queries
' here. Each handler reads its inputs from the model state's HashTable and writes its result back
' there, as a DataSet under "DataSet" or a Boolean under "ReturnValue". ProcessRequest stores the
' caller's privileges in a field first, because the permission check reads them from there rather
' than from a parameter.
Imports Unique.Framework.SMA
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CAIRS.Core.Business
Imports Unique.Framework.DAO
Imports System.Data.Common
Imports Unique.Framework.Security

Public Class SMA
    Implements Unique.CAIRS.DAO.IDAOHandler

    ''' <summary>
    ''' Privileges of the current request, overwritten on each ProcessRequest call;
    ''' Do_CheckSMAPermission relies on it being set before it runs.
    ''' </summary>
    Private m_UserPrivs As Common.Privileges
    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Unique.CAIRS.Common.Privileges) Implements Unique.CAIRS.DAO.IDAOHandler.ProcessRequest
        m_UserPrivs = p_privileges
        Dim action As String = p_modelState.ActionKey

        ' An action key that matches none of these cases falls through with no work and no error,
        ' so no result entry is added.
        Select Case action
            Case "SMA.UPDATE.FindAllNewConnections" : Framework.SMA.NewConnectionManager.FindNewConnections(p_modelState)
            Case "SMA.UPDATE.StopSMAService" : Framework.SMA.Cache.StopSMAInstance(p_modelState)
            Case "SMA.UPDATE.GETCONNECTIONINFO" : Do_GetConnectionInfo(p_modelState)
            Case "SMA.UPDATE.GETSERVERCONNECTIONS" : Do_GetServerConnections(p_modelState)
            Case "SMA.UPDATE.CHECKSMAPERMISSION" : Do_CheckSMAPermission(p_modelState)
        End Select
    End Sub
    ''' <summary>
    ''' Answers whether any of the user's profiles grants SMA permission. Each profile GUID becomes
    ''' one ProfileGUID = x item in an OR group, so a user with profiles A and B searches
    ''' associations of A or B, and the display query runs under the same privileges.
    ''' </summary>
    Private Sub Do_CheckSMAPermission(ByVal modState As ModelState)
        Dim switchGUID As Guid = modState.HashTable("SwitchGUID")
        Dim searchGrp As New Group(SearchOperator.[OR])
        Dim searchItem As Item

        For Each profPriv As Framework.Security.Model.ProfilePrivileges In m_UserPrivs.ProfileList
            searchItem = New Item(Schema.ProfileSwitchAssociation.Fields.ProfileGUID.ToString, "=", profPriv.ProfileGUID, DbType.Guid)
            searchGrp.AddItemToSearch(searchItem)
        Next


        Dim handler As New DisplayBuilderHelper(modState, Nothing, Nothing, Nothing)
        Dim ds As DataSet = handler.BuildDisplayDataByUserPrivileges("ProfileSwitchAssoc.List", m_UserPrivs, searchGrp)

        ' Keeps only association rows whose Grant_SMA_Permission column is true. One such row is
        ' enough: with profiles A and B where only B grants it, ReturnValue is True.
        Dim dr() As DataRow = ds.Tables(0).Select(Schema.ProfileSwitchAssociation.Fields.Grant_SMA_Permission.ToString & "='True'")

        If dr.Length > 0 Then
            modState.HashTable.Add("ReturnValue", True)
        Else
            modState.HashTable.Add("ReturnValue", False)
        End If

    End Sub

    ''' <summary>
    ''' Loads connection settings for one connection key into HashTable("DataSet"), replacing any
    ''' DataSet stored there; ConnectionGUID must hold a Guid.
    ''' </summary>
    Private Sub Do_GetConnectionInfo(ByVal p_modState As ModelState)
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As DbCommand

        command = GetConnectionInfoCommand(doHelper, p_modState.HashTable("ConnectionGUID"))

        ds = doHelper.DB.ExecuteDataSet(command)
        p_modState.HashTable.Item("DataSet") = ds

    End Sub
    ''' <summary>
    ''' Joins SwitchConnection to SwitchConnectionKeyDefinition on the connection key GUID. It
    ''' returns the line, modem and network settings of each connection under that key, plus the key
    ''' definition's Connection_Key column, with the GUID placed in the WHERE clause as quoted text.
    ''' </summary>
    Private Function GetConnectionInfoCommand(ByVal doHelper As DAOHelper, ByVal connectionGuid As Guid) As DbCommand
        Dim swCon As New Schema.SwitchConnection
        Dim connKeyDef As New Schema.SwitchConnectionKeyDefinition
        Dim qb As New DAOHelper.DAOCommandBuilder(doHelper)

        qb.AddRawSQLText("SELECT " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.IP_Port))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.User_Name))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.Access_Code))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.Switch_Computer_Name))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.Protocol))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.Baud_Rate))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.Stop_Bits))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.LocalPort))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.ConTimeOut))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.LineDirection))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.LineModemType))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.LineVisProtocol))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.ConDataSrc))
        qb.AddRawSQLText(", " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.VisLocation))
        qb.AddRawSQLText(", " & connKeyDef.TableName & "." & connKeyDef.Fn(Schema.SwitchConnectionKeyDefinition.Fields.Connection_Key))
        qb.AddRawSQLText(" FROM " & connKeyDef.TableName & " INNER JOIN " & swCon.TableName)
        qb.AddRawSQLText(" ON " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.ConnectionKeyGUID))
        qb.AddRawSQLText(" = " & connKeyDef.TableName & "." & connKeyDef.Fn(Schema.SwitchConnectionKeyDefinition.Fields.GUID))
        qb.AddRawSQLText(" WHERE " & swCon.TableName & "." & swCon.Fn(Schema.SwitchConnection.Fields.ConnectionKeyGUID))
        qb.AddRawSQLText(" = '" & connectionGuid.ToString & "'")
        Return qb.BuildDbCommand
    End Function

    ''' <summary>
    ''' Lists the connections configured for the server named in HashTable("ComputerName") and
    ''' stores them under "DataSet", replacing any earlier entry.
    ''' </summary>
    Private Sub Do_GetServerConnections(ByVal p_modState As ModelState)
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As DbCommand

        command = GetServerConnectionsCommand(doHelper, p_modState.HashTable("ComputerName").ToString)

        ds = doHelper.DB.ExecuteDataSet(command)
        p_modState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns one ConnectionKeyGUID and Switch_Computer_Name pair per SwitchConnection row whose
    ''' ServerName equals compName, with the name bound through AddSQLParameter as a DbType.String
    ''' value.
    ''' </summary>
    Private Function GetServerConnectionsCommand(ByVal doHelper As DAOHelper, ByVal compName As String) As DbCommand
        Dim switchConnection As New Schema.SwitchConnection
        Dim qb As New DAOHelper.DAOCommandBuilder(doHelper)

        qb.AddRawSQLText("SELECT " & switchConnection.Fn(Schema.SwitchConnection.Fields.ConnectionKeyGUID) & ", ")
        qb.AddRawSQLText(switchConnection.Fn(Schema.SwitchConnection.Fields.Switch_Computer_Name))
        qb.AddRawSQLText(" FROM " & switchConnection.TableName)
        qb.AddRawSQLText(" WHERE " & switchConnection.Fn(Schema.SwitchConnection.Fields.ServerName, True) & " = ")
        qb.AddSQLParameter(switchConnection.Fn(Schema.SwitchConnection.Fields.ServerName), compName, DbType.String)

        Return qb.BuildDbCommand
    End Function

End Class
