' Loads, saves and deletes CS2100 port sync records for the SwitchSync data layer.
' GetSwitch_CS2100_PortRecords reads one sync row to get its sync table name, then adds the
' matching port details to the same DataSet. Each other data method makes its own DAOHelper and
' runs a command from one of the builder functions in this region. The display queries pass
' m_UserPrivs, which in this code only the Privileges constructor sets, and the delete-all method
' uses the shared m_SwitchGUID field.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports System.Data
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary.Common
Imports Unique.CAIRS.Common.Query
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Permissions
Imports Unique.CAIRS.Common.Subscriptions
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.QueryBase
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Meta.ModelBase
Imports Unique.Meta.CommonWebUIBase

''' <summary>
''' Data Access layer for SwitchSync.
''' </summary>
Partial Public Class SwitchSync

    Implements IDAOHandler

#Region "Private Variables"
#End Region 'Private Variables

    ''' <summary>
    ''' Adds details to CS2100 Port sync
    ''' </summary>
    Private Function GetSwitch_CS2100_PortRecords(ByVal SyncTableItemGUID As Guid, ByVal switchGUID As Guid) As DataSet

        ' Builds one DataSet with the chosen sync row plus its port details, or throws when the
        ' sync row does not exist.
        Dim dTable As New DataTable
        Dim syncItemSchema As New Common.Schema.SwitchSync_CS2100_Port
        Dim primaryKey As String
        Dim DB As New DisplayBuilderHelper

        'only need one record for primary key
        Dim oGroup As New Unique.Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        ' Filters on the sync item's GUID so the first query returns at most the record named by
        ' SyncTableItemGUID.
        oGroup.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SwitchSync_EWSD_Port.Fields.GUID.ToString(), "=", SyncTableItemGUID, DbType.Guid, ""))
        Dim oDS As DataSet = DB.BuildDisplayDataByUserPrivileges("SwitchSync.List.CS2100PORTSYNC", m_UserPrivs, oGroup)

        ' With no matching sync row there is no table name to search by, so the Else branch throws
        ' rather than returning a partial set.
        If oDS.Tables(syncItemSchema.TableName).Rows.Count > 0 Then
            'primaryKey is the name of the sync table
            primaryKey = CStr(oDS.Tables(syncItemSchema.TableName).Rows.Item(0).Item(syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.SyncTableName, False)))

            Dim mainGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            ' The outer group is an AND, so every port detail must match this sync table name and
            ' also the port group OR group added later.
            mainGroup.AddItemToSearch(New Utilities.Search.Item(Schema.PortDetail.Fields.SyncTableName.ToString(), "=", (primaryKey), DbType.String, ""))

            Dim portGroupSchema As New Common.Schema.PortGroup
            Dim portGroupList As DataTable = GetPortGroup_SwitchGUID(switchGUID)

            ' One equality item per port group of the switch, joined by OR. For a table name X and
            ' port groups A and B the whole filter becomes SyncTableName = X AND (PortGroupGUID =
            ' A OR PortGroupGUID = B).
            Dim portorExp As New Unique.Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
            For Each row As DataRow In portGroupList.Rows

                Dim portGroupGUID As Guid = CType(row(portGroupSchema.Fn(Schema.PortGroup.Fields.GUID, False)), Guid)
                portorExp.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.PortDetail.Fields.PortGroupGUID.ToString(), "=", portGroupGUID, DbType.Guid, ""))
            Next
            mainGroup.AddGroupToSearch(portorExp)

            'Populate port details into the data set
            DB.BuildDisplayDataByUserPrivileges("SwitchSync.List.CAIRSPORTINFO", m_UserPrivs, mainGroup, Nothing, Nothing, oDS)
        Else
            Throw New Utilities.UniqueException("Related data not found in table: " & syncItemSchema.TableName & ", Contact Contoso.")
        End If
        Return oDS
    End Function

#Region "CS2100Port Sync"
    ''' <summary>
    ''' blank record of switchsync cs2100 port table
    ''' </summary>
    Private Function GetSwitchSync_CS2100_Port_Blank() As DataTable
        Dim DAO As New DAOHelper()
        Dim DS As New DataSet
        Dim cmd As System.Data.Common.DbCommand = GetSwitchSync_CS2100_Port_BlankCommand(DAO)
        ' Runs the blank command and hands back only the first result table.
        DS = DAO.DB.ExecuteDataSet(cmd)
        Return DS.Tables(0)
    End Function

    Private Function GetSwitchSync_CS2100_Port_SwitchGUID(ByVal switchguid As Guid) As DataTable
        Dim DAO As New DAOHelper()
        Dim DS As New DataSet
        Dim cmd As System.Data.Common.DbCommand = GetSwitchSync_CS2100_Port_SwitchGUIDCommand(DAO, switchguid)
        ' Rows come back for the given switch with Exclude = False only, ordered by sync table
        ' name (see the command builder below).
        DS = DAO.DB.ExecuteDataSet(cmd)
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Updates the data table
    ''' </summary>
    Private Function UpdateSwitchSync_CS2100_PortTable(ByVal dtSwitchSyncPort As DataTable) As Boolean
        Dim DAO As New DAOHelper()
        Dim syncConnection As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        ' The blank SELECT tells the adapter which table and columns to use.
        ' GetAdapterWithCommandBuilder then writes the insert, update and delete commands for the
        ' changed rows in dtSwitchSyncPort.
        Dim cmd As System.Data.Common.DbCommand = GetSwitchSync_CS2100_Port_BlankCommand(DAO)
        Dim da As System.Data.Common.DbDataAdapter
        da = DAO.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = syncConnection
        Dim rows As Integer = da.Update(dtSwitchSyncPort)
        ' Update returns the number of rows written: more than zero gives True and zero gives
        ' False. Any other count throws.
        If rows > 0 Then
            Return True
        ElseIf rows = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " & dtSwitchSyncPort.TableName & ". Do not update any similar records, Contact Contoso!")
        End If
    End Function

    ''' <summary>
    ''' Removes every CS2100 port sync row for the switch in the m_SwitchGUID field, so that field
    ''' must be set before this is called.
    ''' </summary>
    Private Sub DeleteAllSwitchSync_CS2100_Port_SwitchGUID()
        Dim DAO As New DAOHelper()
        Dim syncConnection As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        Dim cmd As System.Data.Common.DbCommand = DeleteAllSwitchSync_CS2100_Port_SwitchGUIDCommand(DAO, m_SwitchGUID)
        Dim rows As Integer = DAO.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' Removes a single sync row by its own GUID.
    ''' </summary>
    Private Sub DeleteSwitchSync_CS2100_Port_GUID(ByVal datasyncPortGUID As Guid)
        Dim DAO As New DAOHelper()
        Dim syncConnection As System.Data.Common.DbConnection = DAO.DB.CreateConnection
        Dim cmd As System.Data.Common.DbCommand = DeleteSwitchSync_CS2100_Port_GUIDCommand(DAO, datasyncPortGUID)
        Dim rows As Integer = DAO.DB.ExecuteNonQuery(cmd)
    End Sub

    Private Function GetSwitchSync_CS2100_Port_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim syncItemSchema As New Common.Schema.SwitchSync_CS2100_Port
        Dim DB As New DAOHelper.DAOCommandBuilder(doHelper)
        ' Only the table name from the schema is joined into the SQL text. Values go through
        ' AddSQLExpression with an explicit DbType.
        DB.AddRawSQLText("SELECT * From " & syncItemSchema.TableName)
        DB.AddRawSQLText(" WHERE ")
        ' Filters on Guid.Empty, so the command serves as the adapter's select pattern for the
        ' table.
        DB.AddSQLExpression(syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.GUID), "=", Guid.Empty, DbType.Guid)
        Return DB.BuildDbCommand
    End Function

    Private Function GetSwitchSync_CS2100_Port_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim syncItemSchema As New Common.Schema.SwitchSync_CS2100_Port
        Dim DB As New DAOHelper.DAOCommandBuilder(doHelper)
        DB.AddRawSQLText("SELECT * From " & syncItemSchema.TableName)
        DB.AddRawSQLText(" WHERE ")
        DB.AddSQLExpression(syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        DB.AddRawSQLText(" AND (")
        ' The Exclude test is wrapped in parentheses after AND, so only rows not marked for
        ' exclusion are returned for the switch.
        DB.AddSQLExpression(syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.Exclude), "=", False, DbType.Boolean)
        DB.AddRawSQLText(" )")
        ' Sorting by SyncTableName gives callers the rows grouped by sync table.
        DB.AddRawSQLText(" ORDER BY " & syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.SyncTableName))
        Return DB.BuildDbCommand
    End Function

    Private Function DeleteAllSwitchSync_CS2100_Port_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim DB As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim syncItemSchema As New Common.Schema.SwitchSync_CS2100_Port
        DB.AddRawSQLText("DELETE FROM " & syncItemSchema.TableName)
        DB.AddRawSQLText(" WHERE ")
        ' Filters only on the switch GUID, so every row for that switch is deleted whatever its
        ' Exclude value.
        DB.AddSQLExpression(syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        Return DB.BuildDbCommand
    End Function

    Private Function DeleteSwitchSync_CS2100_Port_GUIDCommand(ByVal doHelper As DAOHelper, ByVal dataSyncPortGUID As Guid) As System.Data.Common.DbCommand
        Dim DB As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim syncItemSchema As New Common.Schema.SwitchSync_CS2100_Port
        DB.AddRawSQLText("DELETE FROM " & syncItemSchema.TableName)
        DB.AddRawSQLText(" WHERE ")
        DB.AddSQLExpression(syncItemSchema.Fn(Schema.SwitchSync_CS2100_Port.Fields.GUID), "=", dataSyncPortGUID, DbType.Guid)
        Return DB.BuildDbCommand
    End Function
#End Region

#Region "Overloaded New"
    ''' <summary>
    ''' Base constructor. Used when data access method is called by a process when the user is not managing the request.
    ''' </summary>
    Public Sub New()
        ' Without privileges, m_UserPrivs stays unset, and the privilege-filtered display calls
        ' above would receive that unset value.
        _daoBase = New DAOBase(Settings)
    End Sub

    ''' <summary>
    ''' Constructor when the user is logged into the GUI. (Conventional method.)
    ''' </summary>
    Public Sub New(ByVal privs As Privileges)
        _daoBase = New DAOBase(Settings)
        ' Stores the caller's privileges for the BuildDisplayDataByUserPrivileges calls in
        ' GetSwitch_CS2100_PortRecords.
        m_UserPrivs = privs
    End Sub
    ''' <summary>
    ''' Common settings for all constructors.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        ' Both constructors share this setup, which links the DAO base to the SwitchSync action
        ' under the name "SwitchSync".
        Return New DAOBaseHelper(New Common.Actions.SwitchSync(), "SwitchSync")

    End Function
#End Region 'Overloaded New
End Class
