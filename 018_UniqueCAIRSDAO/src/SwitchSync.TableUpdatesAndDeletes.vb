' Saves switch sync data: eight functions write the pending changes of a caller's DataTable back
' to the database, and a set of subs delete rows by a key, one prepared command per call. Each
' update function pairs a command-builder adapter with the matching ..._BlankCommand select, and
' DbDataAdapter.Update then turns the table's row states into statements. Each delete sub builds
' its command with a matching ...Command function and runs it once through DB.ExecuteNonQuery.
' Every method creates its own DAOHelper, so no helper, adapter or connection is shared between
' calls. Several "DeleteAll" subs take no key and read the field m_SwitchGUID, so that field must
' be set before they run.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.Utilities
Imports System.Data.OracleClient
Imports System.Data
Imports Unique.DB

Partial Public Class SwitchSync
    Implements IDAOHandler

    ''' <summary>
    ''' Writes every Added, Modified and Deleted row of dtSwitchFeature to the database and returns
    ''' True when at least one row was written. The adapter skips Unchanged rows, so a table with no
    ''' pending edits gives 0 and False. Example: two modified rows plus one deleted row give a
    ''' count of 3 and True.
    ''' </summary>
    Private Function UpdateSwitchFeatureTable(ByVal dtSwitchFeature As DataTable) As Boolean

        ' Each call builds its own helper, so the connection and adapter below belong to this call
        ' alone and nothing is carried over from an earlier update.
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        ' Nothing here opens this connection; DbDataAdapter.Update opens a closed connection
        ' itself and closes it again when it finishes.
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        ' The blank select gives the column layout that the command builder turns into insert,
        ' update and delete statements. Update and delete statements can only be generated when
        ' this select exposes a primary key or unique column.
        Dim selectCommand As System.Data.Common.DbCommand = GetSwitchFeature_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        ' SelectCommand must be set before Update. A command builder generates its statements from
        ' the adapter's SelectCommand when Update first runs, and the generated commands use that
        ' command's connection.
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        ' Rows are sent one by one in table order. With default adapter settings, an update or
        ' delete that matches no database row raises DBConcurrencyException. After a successful
        ' write each row is accepted, so calling this again on the same table returns 0. No Try
        ' surrounds this call, so database errors reach the caller unwrapped.
        rowsaffected = sqlDataAdapter.Update(dtSwitchFeature)

        ' Only a positive count is treated as success; zero means the table had no pending
        ' changes.
        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            ' The message names the table through its TableName property, so callers should give
            ' the table a meaningful name.
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtSwitchFeature.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Same flow as UpdateSwitchFeatureTable, but for dtSwitchFeatureCode with the switch feature
    ''' code blank select. Its columns and key must match that select, or the builder cannot
    ''' generate the statements.
    ''' </summary>
    Private Function UpdateSwitchFeatureCodeTable(ByVal dtSwitchFeatureCode As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetSwitchFeatureCode_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        ' Returns True only when at least one Added, Modified or Deleted row of
        ' dtSwitchFeatureCode was written.
        rowsaffected = sqlDataAdapter.Update(dtSwitchFeatureCode)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtSwitchFeatureCode.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Writes the pending rows of dtSwitchFeatureSoftwareAssociation. The statements come from
    ''' GetSwitchFeatureSoftwareAssociation_BlankCommand, so the table must share that select's
    ''' columns and key.
    ''' </summary>
    Private Function UpdateSwitchFeatureSoftwareAssociationTable(ByVal dtSwitchFeatureSoftwareAssociation As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetSwitchFeatureSoftwareAssociation_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        ' A table that holds only Unchanged rows gives a count of 0, and the method returns False
        ' without touching the database.
        rowsaffected = sqlDataAdapter.Update(dtSwitchFeatureSoftwareAssociation)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtSwitchFeatureSoftwareAssociation.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Writes the pending rows of dtSwitchReportsEWSDRemoteDN through a builder based on the EWSD
    ''' remote DN blank select. False means no row was pending, and database errors propagate
    ''' unwrapped.
    ''' </summary>
    Private Function UpdateSwitchReportsEWSDRemoteDNTable(ByVal dtSwitchReportsEWSDRemoteDN As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetSwitchReportsEWSDRemoteDN_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        rowsaffected = sqlDataAdapter.Update(dtSwitchReportsEWSDRemoteDN)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtSwitchReportsEWSDRemoteDN.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Writes the pending rows of dtSwitchReportsEWSDSetDevice the same way. Deleted rows in the
    ''' table become delete statements, so removing rows from the table instead of calling Delete on
    ''' them would leave the database rows in place.
    ''' </summary>
    Private Function UpdateSwitchReportsEWSDSetDeviceTable(ByVal dtSwitchReportsEWSDSetDevice As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetSwitchReportsEWSDSetDevice_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        rowsaffected = sqlDataAdapter.Update(dtSwitchReportsEWSDSetDevice)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtSwitchReportsEWSDSetDevice.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Pushes the Added, Modified and Deleted rows of dtFeatureKeyMap using statements generated
    ''' from GetFeatureKeyMap_BlankCommand. It returns True when at least one row was written.
    ''' </summary>
    Private Function UpdateFeatureKeyMapTable(ByVal dtFeatureKeyMap As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetFeatureKeyMap_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        rowsaffected = sqlDataAdapter.Update(dtFeatureKeyMap)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtFeatureKeyMap.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' The statements here come from GetCairsKeyFeatureData_BlankCommand, not from a select named
    ''' after the parameter. dtSwitchSyncDataKeyFeature must therefore have that select's columns
    ''' and key for the builder to match rows.
    ''' </summary>
    Private Function UpdateSwitchSyncKeyFeatureTable(ByVal dtSwitchSyncDataKeyFeature As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetCairsKeyFeatureData_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        ' Example: one added row and one modified row give a count of 2, and the method returns
        ' True.
        rowsaffected = sqlDataAdapter.Update(dtSwitchSyncDataKeyFeature)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtSwitchSyncDataKeyFeature.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Writes the pending rows of dtFeatureKeyMapFeatIndex with statements generated from
    ''' GetFeatureKeyMapFeatIndex_BlankCommand. It returns False when nothing was pending.
    ''' </summary>
    Private Function UpdateFeatureKeyMapFeatIndexTable(ByVal dtFeatureKeyMapFeatIndex As DataTable) As Boolean

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim sqlDataAdapter As System.Data.Common.DbDataAdapter
        Dim selectCommand As System.Data.Common.DbCommand = GetFeatureKeyMapFeatIndex_BlankCommand(daoHelper)
        Dim rowsaffected As Integer 'Number of rows affected

        sqlDataAdapter = daoHelper.GetAdapterWithCommandBuilder()  'sets adapters and prepares command builder
        sqlDataAdapter.SelectCommand = selectCommand
        sqlDataAdapter.SelectCommand.Connection = sqlConn
        rowsaffected = sqlDataAdapter.Update(dtFeatureKeyMapFeatIndex)

        If rowsaffected > 0 Then 'updates successfully 
            Return True
        ElseIf rowsaffected = 0 Then
            Return False
        Else 'If exception ocurred
            Throw New Unique.Utilities.UniqueException("Update failed to table: " & dtFeatureKeyMapFeatIndex.TableName & ". Do not update any similar records, Contact Contoso Support!")
        End If

    End Function

    ''' <summary>
    ''' Deletes by setMainGUID using the command from DeleteAssignment_setGUIDCommand. All the
    ''' key-based deletes below follow this pattern: a new helper, one prepared command, one
    ''' ExecuteNonQuery.
    ''' </summary>
    Private Sub DeleteAssignment_setGUID(ByVal setMainGUID As System.Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            ' The command function receives the helper and the key, and the whole statement,
            ' parameters included, is built there.
            commandDataTable = DeleteAssignment_setGUIDCommand(DAOHelper, setMainGUID)

            ' The returned count is not examined, so a key that matches no rows finishes without
            ' error. A caller cannot tell an absent record from a removed one.
            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            ' Any failure, including one raised while building the command, is rethrown as a plain
            ' Exception. Its message carries the method name and the key, and the original error
            ' is kept as InnerException.
            Throw New Exception("Error in DeleteAssignment_setGUID, " & setMainGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by dataSyncFKMGUID through DeleteSwitchSync_EWSD_KeyFeature_GUIDCommand. Errors
    ''' are wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteSwitchSync_EWSD_KeyFeature_GUID(ByVal dataSyncFKMGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchSync_EWSD_KeyFeature_GUIDCommand(DAOHelper, dataSyncFKMGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchSync_EWSD_KeyFeature_GUID, " & dataSyncFKMGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by dataSyncHuntGUID through DeleteSwitchSync_EWSD_HuntGroup_GUIDCommand. A GUID
    ''' that matches nothing returns normally.
    ''' </summary>
    Private Sub DeleteSwitchSync_EWSD_HuntGroup_GUID(ByVal dataSyncHuntGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchSync_EWSD_HuntGroup_GUIDCommand(DAOHelper, dataSyncHuntGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchSync_EWSD_HuntGroup_GUID, " & dataSyncHuntGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by datasyncPortGUID through DeleteSwitchSync_EWSD_Port_GUIDCommand. Errors are
    ''' wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteSwitchSync_EWSD_Port_GUID(ByVal datasyncPortGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchSync_EWSD_Port_GUIDCommand(DAOHelper, datasyncPortGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchSync_EWSD_Port_GUID, " & datasyncPortGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Takes no argument and deletes by the instance field m_SwitchGUID, which must hold the
    ''' intended switch before the call. The command name has two forms: this parameterless Sub, and
    ''' a two-argument overload that returns the command.
    ''' </summary>
    Private Sub DeleteAllSwitchSync_EWSD_Port_SwitchGUIDCommand()
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            ' With two arguments, overload resolution picks the command-returning function, not
            ' this Sub, so this line does not recurse.
            commandDataTable = DeleteAllSwitchSync_EWSD_Port_SwitchGUIDCommand(DAOHelper, m_SwitchGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteAllSwitchSync_EWSD_Port_SwitchGUIDCommand, " & Me.m_SwitchGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by callPickUpGroupGUID through DeleteCallPickUpGroup_GUIDCommand. Errors are
    ''' wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteCallPickUpGroup_GUID(ByVal callPickUpGroupGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteCallPickUpGroup_GUIDCommand(DAOHelper, callPickUpGroupGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteCallPickUpGroup_GUID, " & callPickUpGroupGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows keyed by setButtonGUID through
    ''' DeleteCallPickUpGroupMember_SetButtonGUIDCommand. The filter here is the set button GUID,
    ''' not a group GUID.
    ''' </summary>
    Private Sub DeleteCallPickUpGroupMember_SetButtonGUID(ByVal setButtonGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteCallPickUpGroupMember_SetButtonGUIDCommand(DAOHelper, setButtonGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteCallPickUpGroupMember_SetButtonGUID, " & setButtonGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by directoryLineGUID through DeleteDirectoryLine_GUIDCommand. A key that
    ''' matches nothing returns normally.
    ''' </summary>
    Private Sub DeleteDirectoryLine_GUID(ByVal directoryLineGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteDirectoryLine_GUIDCommand(DAOHelper, directoryLineGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteDirectoryLine_GUID, " & directoryLineGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match setButtonGUID through DeleteDirectoryLine_SetButtonGUIDCommand, so
    ''' one call can affect several rows.
    ''' </summary>
    Private Sub DeleteDirectoryLine_SetButtonGUID(ByVal setButtonGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteDirectoryLine_SetButtonGUIDCommand(DAOHelper, setButtonGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteDirectoryLine_SetButtonGUID, " & setButtonGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by directoryLinePropertiesGUID through
    ''' DeleteDirectoryLineProperties_GUIDCommand. Errors are wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteDirectoryLineProperties_GUID(ByVal directoryLinePropertiesGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteDirectoryLineProperties_GUIDCommand(DAOHelper, directoryLinePropertiesGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteDirectoryLineProperties_GUID, " & directoryLinePropertiesGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by intercomGroupGUID through DeleteIntercomGroup_GUIDCommand. Errors are
    ''' wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteIntercomGroup_GUID(ByVal intercomGroupGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteIntercomGroup_GUIDCommand(DAOHelper, intercomGroupGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteIntercomGroup_GUID, " & intercomGroupGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match setbuttonGUID through
    ''' DeleteIntercomGroupMember_SetButtonGUIDCommand. The count of removed rows is not returned.
    ''' </summary>
    Private Sub DeleteIntercomGroupMember_SetButtonGUID(ByVal setbuttonGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteIntercomGroupMember_SetButtonGUIDCommand(DAOHelper, setbuttonGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteIntercomGroupMember_SetButtonGUID, " & setbuttonGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by fkmGUID through DeleteFeatureKeyMap_GUIDCommand. Errors are wrapped with
    ''' that GUID in the message.
    ''' </summary>
    Private Sub DeleteFeatureKeyMap_GUID(ByVal fkmGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteFeatureKeyMap_GUIDCommand(DAOHelper, fkmGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteFeatureKeyMap_GUID, " & fkmGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by fkmFeatGUID through DeleteFeatureKeyMapFeatIndex_GUIDCommand. A key that
    ''' matches nothing returns normally.
    ''' </summary>
    Private Sub DeleteFeatureKeyMapFeatIndex_GUID(ByVal fkmFeatGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteFeatureKeyMapFeatIndex_GUIDCommand(DAOHelper, fkmFeatGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteFeatureKeyMapFeatIndex_GUID, " & fkmFeatGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query from GetDeleteDate_SwitchSyncLog_EWSDCommand and returns only the first table
    ''' of the result. Other result sets are ignored, and a result with no tables fails on the index
    ''' and is wrapped like any other error.
    ''' </summary>
    Private Function GetDeleteDate_SwitchSyncLog_EWSD() As DataTable
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim datasetDev As New DataSet
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing

            ' This command takes only the helper, so the query has no caller-supplied filter.
            commandDataTable = GetDeleteDate_SwitchSyncLog_EWSDCommand(DAOHelper)

            datasetDev = DAOHelper.DB.ExecuteDataSet(commandDataTable)

            Return datasetDev.Tables(0)

        Catch e As Exception
            ' Unlike the deletes, this message holds only the method name, because there is no key
            ' to report.
            Throw New Exception("Error in GetDeleteDate_SwitchSyncLog_EWSD", e)
        End Try
    End Function

    ''' <summary>
    ''' Removes rows by portGUID through DeletePortDetail_GUIDCommand. Errors are wrapped with that
    ''' GUID in the message.
    ''' </summary>
    Private Sub DeletePortDetail_GUID(ByVal portGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeletePortDetail_GUIDCommand(DAOHelper, portGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeletePortDetail_GUID, " & portGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by portGroupGUID through DeletePortGroup_GUIDCommand. Errors are wrapped with
    ''' that GUID in the message.
    ''' </summary>
    Private Sub DeletePortGroup_GUID(ByVal portGroupGUID As Guid)

        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeletePortGroup_GUIDCommand(DAOHelper, portGroupGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeletePortGroup_GUID, " & portGroupGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by setButtonGUID through DeleteSetButton_GUIDCommand. A key that matches
    ''' nothing returns normally.
    ''' </summary>
    Private Sub DeleteSetButton_GUID(ByVal setButtonGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSetButton_GUIDCommand(DAOHelper, setButtonGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSetButton_GUID, " & setButtonGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match setGUID through DeleteSetButton_SetGUIDCommand, so one call can
    ''' remove every row carrying that set key.
    ''' </summary>
    Private Sub DeleteSetButton_SetGUID(ByVal setGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSetButton_SetGUIDCommand(DAOHelper, setGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSetButton_SetGUID, " & setGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match setbuttonGUID through DeleteSetButtonFeatures_SetButtonGUIDCommand.
    ''' Errors are wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteSetButtonFeatures_SetButtonGUID(ByVal setbuttonGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSetButtonFeatures_SetButtonGUIDCommand(DAOHelper, setbuttonGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSetButtonFeatures_SetButtonGUID, " & setbuttonGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by setMainGUID through DeleteSetMain_GUIDCommand. Errors are wrapped with that
    ''' GUID in the message.
    ''' </summary>
    Private Sub DeleteSetMain_GUID(ByVal setMainGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSetMain_GUIDCommand(DAOHelper, setMainGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSetMain_GUID, " & setMainGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Takes no argument and deletes by m_SwitchGUID through
    ''' DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUIDCommand. The field must be set first, because
    ''' an unset Guid field holds Guid.Empty and would be passed as is.
    ''' </summary>
    Private Sub DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUID()

        Try

            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUIDCommand(DAOHelper, m_SwitchGUID)
            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)

        Catch e As Exception
            Throw New Exception("Error in DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUID, " & Me.m_SwitchGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by m_SwitchGUID through DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUIDCommand. The
    ''' error message reports the field's current value.
    ''' </summary>
    Private Sub DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUID()
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUIDCommand(DAOHelper, m_SwitchGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUID, " & Me.m_SwitchGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by m_SwitchGUID through DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUIDCommand. Like
    ''' the other "DeleteAll" subs, it depends on instance state rather than a parameter.
    ''' </summary>
    Private Sub DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUID()
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUIDCommand(DAOHelper, m_SwitchGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUID, " & Me.m_SwitchGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by dataSyncSetDeviceGUID through DeleteSwitchSync_EWSD_SetDevice_GUIDCommand.
    ''' Errors are wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteSwitchSync_EWSD_SetDevice_GUID(ByVal dataSyncSetDeviceGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchSync_EWSD_SetDevice_GUIDCommand(DAOHelper, dataSyncSetDeviceGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchSync_EWSD_SetDevice_GUID, " & dataSyncSetDeviceGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Filters on both switchGUID and portName, passed together to
    ''' DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_PortCommand. The switch comes from the parameter
    ''' here, not from m_SwitchGUID.
    ''' </summary>
    Private Sub DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_Port(ByVal switchGUID As Guid, ByVal portName As String)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_PortCommand(DAOHelper, switchGUID, portName)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            ' The message reports only portName, not switchGUID.
            Throw New Exception("Error in DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_Port, " & portName.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by officeHuntGroupMemberGUID through DeleteOfficeHuntGroupMember_GUIDCommand. A
    ''' key that matches nothing returns normally.
    ''' </summary>
    Private Sub DeleteOfficeHuntGroupMember_GUID(ByVal officeHuntGroupMemberGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteOfficeHuntGroupMember_GUIDCommand(DAOHelper, officeHuntGroupMemberGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteOfficeHuntGroupMember_GUID, " & officeHuntGroupMemberGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows by speedDialGroupGUID through DeleteSpeedDialGroup_GUIDCommand. Errors are
    ''' wrapped with that GUID in the message.
    ''' </summary>
    Private Sub DeleteSpeedDialGroup_GUID(ByVal speedDialGroupGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSpeedDialGroup_GUIDCommand(DAOHelper, speedDialGroupGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSpeedDialGroup_GUID, " & speedDialGroupGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match speedDialGroupGUID through
    ''' DeleteSpeedDialGroupMember_SpeedDialGroupGUIDCommand. It uses the same key as
    ''' DeleteSpeedDialGroup_GUID, but a different command.
    ''' </summary>
    Private Sub DeleteSpeedDialGroupMember_SpeedDialGroupGUID(ByVal speedDialGroupGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSpeedDialGroupMember_SpeedDialGroupGUIDCommand(DAOHelper, speedDialGroupGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSpeedDialGroupMember_SpeedDialGroupGUID, " & speedDialGroupGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Filters on both switchGUID and pilotMemberGUID through
    ''' DeleteSwitchHuntGroup_switchGUID_pilotMemberGUIDCommand. The wrapped error message carries
    ''' only pilotMemberGUID.
    ''' </summary>
    Private Sub DeleteSwitchHuntGroup_switchGUID_pilotMemberGUID(ByVal switchGUID As Guid, ByVal pilotMemberGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchHuntGroup_switchGUID_pilotMemberGUIDCommand(DAOHelper, switchGUID, pilotMemberGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchHuntGroup_switchGUID_pilotMemberGUID, " & pilotMemberGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match directoryHuntGroupGUID through
    ''' DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUIDCommand. Errors are wrapped with that
    ''' GUID in the message.
    ''' </summary>
    Private Sub DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUID(ByVal directoryHuntGroupGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUIDCommand(DAOHelper, directoryHuntGroupGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUID, " & directoryHuntGroupGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows that match directoryLineGUID through
    ''' DeleteSwitchHuntGroupMembers_DirectoryLineGUIDCommand. It uses the same key type as
    ''' DeleteDirectoryLine_GUID, but a different command.
    ''' </summary>
    Private Sub DeleteSwitchHuntGroupMembers_DirectoryLineGUID(ByVal directoryLineGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchHuntGroupMembers_DirectoryLineGUIDCommand(DAOHelper, directoryLineGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchHuntGroupMembers_DirectoryLineGUID, " & directoryLineGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the switchGUID parameter through
    ''' DeleteSwitchReportsEWSDRemoteDN_SwitchGUIDCommand. Unlike the "DeleteAll" subs, it does not
    ''' read m_SwitchGUID.
    ''' </summary>
    Private Sub DeleteSwitchReportsEWSDRemoteDN_SwitchGUID(ByVal switchGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchReportsEWSDRemoteDN_SwitchGUIDCommand(DAOHelper, switchGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchReportsEWSDRemoteDN_SwitchGUID, " & switchGUID.ToString, e)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the switchGUID parameter through
    ''' DeleteSwitchReportsEWSDSetDevice_SwitchGUIDCommand. Errors are wrapped with that GUID in the
    ''' message.
    ''' </summary>
    Private Sub DeleteSwitchReportsEWSDSetDevice_SwitchGUID(ByVal switchGUID As Guid)
        Try
            Dim DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim conn As System.Data.Common.DbConnection = DAOHelper.DB.CreateConnection()
            Dim commandDataTable As System.Data.Common.DbCommand = Nothing
            Dim rowsAffected As Integer

            commandDataTable = DeleteSwitchReportsEWSDSetDevice_SwitchGUIDCommand(DAOHelper, switchGUID)

            rowsAffected = DAOHelper.DB.ExecuteNonQuery(commandDataTable)
        Catch e As Exception
            Throw New Exception("Error in DeleteSwitchReportsEWSDSetDevice_SwitchGUID, " & switchGUID.ToString, e)
        End Try
    End Sub

End Class
