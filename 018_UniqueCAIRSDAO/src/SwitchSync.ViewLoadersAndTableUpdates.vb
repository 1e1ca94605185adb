' Reads switch-sync lookup data and writes edited tables back to the database for the SwitchSync
' class. Each Get function builds a command through its matching ...Command method and runs it
' with ExecuteDataSet on a new DAOHelper. It returns only the first table of the result. Each
' Update or Save function takes a DataTable whose rows carry pending changes, puts a select
' command for the target table on a new adapter and connection, and lets DbDataAdapter.Update
' write those rows. It then turns the row count into True, False or an exception.
' GetCairsKeyFeature_Switch and SaveNewImportGroup read the instance field m_SwitchGUID instead of
' a parameter, so that field must be set before either runs; no other state is shared between
' calls.
Imports System.Data.Common
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CAIRS



Partial Public Class SwitchSync
    Implements IDAOHandler


    ''' <summary>
    ''' Returns the directory numbers assigned to one set. Every loader in this file follows the
    ''' same steps: make a new DAOHelper with all-Nothing arguments, get a DbCommand from the paired
    ''' ...Command method, execute it into a DataSet and return Tables(0). The DataSet created first
    ''' is replaced by the executed result. If the command produced no result set, index 0 would not
    ''' exist and the indexer would throw rather than return an empty table.
    ''' </summary>
    Private Function GetDirectoryNumberAssigned_SetGUID(ByVal setGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetDirectoryNumberAssigned_SetGUIDCommand(db, setGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Finds available directory numbers on one switch for dirNumber. How the string is matched is
    ''' left entirely to the command method; this function passes it through unchanged.
    ''' </summary>
    Private Function GetDirectoryNumberAvailableBySwitchList_SwitchGUID_DirNumber(ByVal switchGUID As Guid, ByVal dirNumber As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetDirectoryNumberAvailableBySwitchList_SwitchGUID_DirNumberCommand(db, switchGUID, dirNumber)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Takes a number plan listing GUID, not a switch GUID, and returns the first table of the
    ''' directory-number query built for it.
    ''' </summary>
    Private Function GetDirectoryNumberBySwitchList_NumberPlanGUID(ByVal numberPlanListingGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetDirectoryNumberBySwitchList_NumberPlanGUIDCommand(db, numberPlanListingGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Filters number plan listings by switch and directory number. A table with zero rows means no
    ''' match, so callers must check Rows.Count before reading Rows(0).
    ''' </summary>
    Private Function GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(ByVal switchGUID As Guid, ByVal dirNumber As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetNumberPlanListingBySwitch_SwitchGUID_DirNumberCommand(db, switchGUID, dirNumber)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Supplies the rows that GetCardType inspects. An empty table here is how GetCardType learns
    ''' that the port name does not exist on the switch.
    ''' </summary>
    Private Function GetPortsBySwitch_SwitchGUID_portName(ByVal switchGUID As Guid, ByVal portName As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetPortsBySwitch_SwitchGUID_portNameCommand(db, switchGUID, portName)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Looks the port up on the switch by its exact name (PortsBySwitch). When found, returns True and
    ''' sets cardType and portGUID from the first row; otherwise returns False and leaves both unchanged.
    ''' </summary>
    Private Function GetCardType(ByVal switchGUID As Guid, ByVal portName As String, ByRef cardType As Common.Schema.PortDetail.CardType, ByRef portGUID As Guid) As Boolean
        ' Nothing is cached, so every call runs the port query again, even for a port already
        ' looked up.
        Dim dt As DataTable = GetPortsBySwitch_SwitchGUID_portName(switchGUID, portName)
        ' Returns before either ByRef argument is written, so on a miss the caller's cardType and
        ' portGUID keep the values they had before the call.
        If dt.Rows.Count = 0 Then Return False
        Dim pbs As New Schema.View.PortsBySwitch
        ' Only the first row is read. If more than one port row comes back for the name, the rest
        ' are ignored.
        Dim row As DataRow = dt.Rows(0)
        ' The byte from TryByte, called with 0 as its second argument, is cast straight to the
        ' CardType enum. CType does not check that the number is a defined member, so an undefined
        ' value passes through as is.
        cardType = CType(ConvHelper.TryByte(row.Item(pbs.Fn(Schema.View.PortsBySwitch.Fields.Card_Type)), 0), Common.Schema.PortDetail.CardType)
        ' The GUID column is found through the same field-name lookup on the PortsBySwitch view
        ' object as Card_Type, so both values come from one row.
        portGUID = GuidHelper.ObjectToGuid(row.Item(pbs.Fn(Schema.View.PortsBySwitch.Fields.GUID)))
        Return True
    End Function


    ''' <summary>
    ''' Takes the set category as a Byte (0 to 255) together with the switch GUID, and returns the
    ''' first table of the set-template query for that pair.
    ''' </summary>
    Private Function GetViewSetTypeInSetTemplate_SwitchGUID_SetCategory(ByVal switchGUID As Guid, ByVal setCategory As Byte) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetViewSetTypeInSetTemplate_SwitchGUID_SetCategoryCommand(db, switchGUID, setCategory)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Returns intercom group rows for one set GUID. An empty table means the set has no rows in
    ''' this view.
    ''' </summary>
    Private Function GetViewIntercomGroupsBySet_GUID(ByVal setGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetViewIntercomGroupsBySet_GUIDCommand(db, setGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' The switch type is passed as a Short and the manufacturer feature name as text. Both reach
    ''' the command unchanged, so any trimming or case handling has to happen before this call.
    ''' </summary>
    Private Function GetFkmFeatureManufacturerView_SwitchType_ManufacturerFeatureName(ByVal SwitchType As Short, ByVal ManufacturerFeatureName As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetFkmFeatureManufacturerView_SwitchType_ManufacturerFeatureNameCommand(db, SwitchType, ManufacturerFeatureName)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Returns hunt group member rows for one directory line GUID, with a fresh helper and
    ''' connection for each call.
    ''' </summary>
    Private Function GetOfficeHuntGroupMemberView_DirectoryLineGUID(ByVal directoryLineGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetOfficeHuntGroupMemberView_DirectoryLineGUIDCommand(db, directoryLineGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Returns the button list of one set. Button rows for several sets need one call per set,
    ''' since the key is a single GUID.
    ''' </summary>
    Private Function GetSwitchSyncSetDeviceButtonList_SetGUID(ByVal setGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncSetDeviceButtonList_SetGUIDCommand(db, setGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Takes no key. Which rows and columns come back is fixed entirely by
    ''' GetSwitchSyncNSetDeviceList_BlankCommand.
    ''' </summary>
    Private Function GetSwitchSyncNSetDeviceList_Blank() As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncNSetDeviceList_BlankCommand(db)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Same device-list query family as the blank and switch variants, filtered by a directory
    ''' GUID.
    ''' </summary>
    Private Function GetSwitchSyncNSetDeviceList_DirGUID(ByVal dirGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncNSetDeviceList_DirGUIDCommand(db, dirGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Returns the device list for a whole switch. Nothing is paged here, so the full result is
    ''' held in memory as one DataTable.
    ''' </summary>
    Private Function GetSwitchSyncNSetDeviceList_Switch(ByVal switchGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncNSetDeviceList_SwitchCommand(db, switchGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Narrows the set device list by switch, directory number and port name together. An empty
    ''' table means no row matched all three keys.
    ''' </summary>
    Private Function GetSetDeviceList_SwitchGUID_DirectoryNumber_PortName(ByVal switchGUID As Guid, ByVal directoryNumber As String, ByVal portName As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSetDeviceList_SwitchGUID_DirectoryNumber_PortNameCommand(db, switchGUID, directoryNumber, portName)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Same lookup without a directory number: only the switch and the port name constrain the
    ''' rows.
    ''' </summary>
    Private Function GetSetDeviceList_SwitchGUID_PortName(ByVal switchGUID As Guid, ByVal portName As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSetDeviceList_SwitchGUID_PortNameCommand(db, switchGUID, portName)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Same lookup keyed by switch and directory number only, with no port name.
    ''' </summary>
    Private Function GetSetDeviceList_SwitchGUID_DirectoryNumber(ByVal switchGUID As Guid, ByVal DirectoryNumber As String) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSetDeviceList_SwitchGUID_DirectoryNumberCommand(db, switchGUID, DirectoryNumber)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' The five-key form. The card type arrives as an Integer, not as the CardType enum, so callers
    ''' holding an enum must convert it before calling.
    ''' </summary>
    Private Function GetSetDeviceList_SwitchGUID_PortName_DirectoryNumber_ButtonNumber_CardType(ByVal switchGUID As Guid, ByVal portName As String, ByVal directoryNumber As String, ByVal buttonNumber As Byte, ByVal cardType As Integer) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        ' The arguments go to the command method as directoryNumber and then portName, the reverse
        ' of this function's own parameter order. Any change to either signature has to keep the
        ' two aligned.
        Dim cmd As DbCommand = GetSetDeviceList_SwitchGUID_PortName_DirectoryNumber_ButtonNumber_CardTypeCommand(db, switchGUID, directoryNumber, portName, buttonNumber, cardType)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' The parameter named setMain carries a set GUID. The button number is a Byte, so only 0 to
    ''' 255 can be requested.
    ''' </summary>
    Private Function GetSetDeviceList_SetGUID_ButtonNumber(ByVal setMain As Guid, ByVal buttonNumber As Byte) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSetDeviceList_SetGUID_ButtonNumberCommand(db, setMain, buttonNumber)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function
    ''' <summary>
    ''' Like the five-key overload above but with no directory number, so the match rests on switch,
    ''' port name, button number and card type.
    ''' </summary>
    Private Function GetSetDeviceList_SwitchGUID_PortName_ButtonNumber_CardType(ByVal switchGUID As Guid, ByVal portName As String, ByVal buttonNumber As Byte, ByVal cardType As Integer) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSetDeviceList_SwitchGUID_PortName_ButtonNumber_CardTypeCommand(db, switchGUID, portName, buttonNumber, cardType)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Returns the device-list rows for one set GUID. The key is a set here, where the other
    ''' overloads use a directory or a switch.
    ''' </summary>
    Private Function GetSwitchSyncNSetDeviceList_SetGUID(ByVal setGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncNSetDeviceList_SetGUIDCommand(db, setGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Takes no key. GetSwitchSyncHuntGroupList_BlankCommand alone decides what the returned table
    ''' holds.
    ''' </summary>
    Private Function GetSwitchSyncHuntGroupList_Blank() As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncHuntGroupList_BlankCommand(db)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Returns hunt group rows for the given switch. This one takes the switch as an argument
    ''' instead of reading m_SwitchGUID.
    ''' </summary>
    Private Function GetSwitchSyncHuntGroupList_Switch(ByVal switchGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetSwitchSyncHuntGroupList_SwitchCommand(db, switchGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Has no parameter and reads m_SwitchGUID instead, so the instance must have its switch set
    ''' before this is called. Otherwise the query runs against whatever value the field holds.
    ''' </summary>
    Private Function GetCairsKeyFeature_Switch() As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetCairsKeyFeature_SwitchCommand(db, m_SwitchGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function

    ''' <summary>
    ''' Takes featureKeyMapFeatIndexGUID and returns the first table of the multi key-feature query
    ''' built for that GUID.
    ''' </summary>
    Private Function GetMultiCairsKeyFeatureListData_GUID(ByVal featureKeyMapFeatIndexGUID As Guid) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim data As New DataSet
        Dim cmd As DbCommand = GetMultiCairsKeyFeatureListData_GUIDCommand(db, featureKeyMapFeatIndexGUID)
        data = db.DB.ExecuteDataSet(cmd)
        Return data.Tables(0)
    End Function


    ''' <summary>
    ''' Writes pending changes in dtNumberPlanListing to the database. Every Update and Save
    ''' function below repeats these steps: new helper and connection, select command on the
    ''' adapter, Update, then map the count to a result. Only the select command and, for
    ''' UpdateSwitchSyncLog_EWSDTable, the treatment of zero differ.
    ''' </summary>
    Private Function UpdateNumberPlanListing(ByVal dtNumberPlanListing As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        ' CreateConnection gives a new connection that is not yet open. DbDataAdapter.Update opens
        ' a closed connection itself and closes it again afterwards, which is why no Open call
        ' appears.
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetNumberPlanListing_Command(db)
        ' The adapter comes back with no command set by this code. The write statements Update
        ' needs therefore depend on the SelectCommand assigned next, which must be in place before
        ' Update runs.
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        ' Overwrites whatever connection the command method attached, so the adapter works on the
        ' connection created above.
        da.SelectCommand.Connection = dbConnection
        ' Update sends one statement for each Added, Modified or Deleted row. With the default
        ' AcceptChangesDuringUpdate it then marks each written row Unchanged, so a second call
        ' with the same table returns 0. A row whose statement affects no database rows raises
        ' DBConcurrencyException, which leaves this method before the checks below.
        rowsAffected = da.Update(dtNumberPlanListing)

        ' Example: two added rows and one deleted row give 3, returned as True. A table whose rows
        ' are all Unchanged gives 0, returned as False, so False means nothing was written rather
        ' than that a write failed.
        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            ' The negative branch throws a UniqueException that names
            ' dtNumberPlanListing.TableName, so the message identifies which table was being
            ' written.
            Throw New UniqueException("Update failed to table: " + dtNumberPlanListing.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Saves schedule rows. The select command is built from syncScheduleGUID; otherwise the steps
    ''' and the True/False/throw mapping match UpdateNumberPlanListing.
    ''' </summary>
    Private Function SaveScheduleChanges(ByVal dtSyncSchedule As DataTable, ByVal syncScheduleGUID As Guid) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        ' The GUID only shapes the select command the adapter is built around. Which rows get
        ' written depends solely on the RowState of the rows in dtSyncSchedule.
        cmd = GetScheduleCommand(db, syncScheduleGUID)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSyncSchedule)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSyncSchedule.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function


    ''' <summary>
    ''' Writes the EWSD sync log table. Unlike its neighbours, it returns True even when no rows
    ''' were written.
    ''' </summary>
    Private Function UpdateSwitchSyncLog_EWSDTable(ByVal dtSwitchSyncLog_EWSD As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSwitchSyncLog_EWSDBlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncLog_EWSD)

        ' Zero counts as success here. A table with no pending rows gives True, where the other
        ' update functions would give False.
        If rowsAffected >= 0 Then
            Return True
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncLog_EWSD.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If


    End Function


    ''' <summary>
    ''' Saves import log rows through a select command built from the sync type byte and the switch
    ''' GUID passed in, not from m_SwitchGUID.
    ''' </summary>
    Private Function SaveImportLogChanges(ByVal dtSwitchSyncImportLog As DataTable, ByVal synctype As Byte, ByVal SwitchID As Guid) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        ' synctype and SwitchID only shape the select command. The rows written are still chosen
        ' by RowState in dtSwitchSyncImportLog.
        cmd = GetImportDetailsCommand(db, synctype, SwitchID)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncImportLog)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncImportLog.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function


    ''' <summary>
    ''' Writes set device sync rows. Example: one modified row gives 1 and True; an unchanged table
    ''' gives 0 and False.
    ''' </summary>
    Private Function UpdateSwitchSyncSetDeviceTable(ByVal dtSwitchSyncDataSetDevice As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSwitchSyncDataSetDevice_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncDataSetDevice)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncDataSetDevice.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes hunt group sync data rows. Each call opens its own connection, so nothing links this
    ''' write to the other update calls in the file.
    ''' </summary>
    Private Function UpdateSwitchSyncDataHuntGroup(ByVal dtSwitchSyncDataHuntGroup As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSwitchSyncDataHuntGroup_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncDataHuntGroup)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncDataHuntGroup.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes hunt group rows using the blank hunt group select command. Deleted rows count toward
    ''' the affected total just as added and modified ones do.
    ''' </summary>
    Private Function UpdateSwitchHuntGroupTable(ByVal dtSwitchHuntGroup As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSwitchHuntGroup_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchHuntGroup)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchHuntGroup.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes hunt group member rows. After a successful call the written rows are Unchanged, so
    ''' calling again with the same table returns False.
    ''' </summary>
    Private Function UpdateSwitchHuntGroupMemberTable(ByVal dtSwitchHuntGroupMember As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSwitchHuntGroupMember_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchHuntGroupMember)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchHuntGroupMember.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Uses the same schedule select command and the same result mapping as SaveScheduleChanges;
    ''' only the table passed in is different.
    ''' </summary>
    Private Function SaveMissingSyncType(ByVal dtSwitchSyncSchedule As DataTable, ByVal syncScheduleGUID As Guid) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetScheduleCommand(db, syncScheduleGUID)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncSchedule)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncSchedule.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes assignment rows. False means the table had no Added, Modified or Deleted rows when
    ''' Update ran.
    ''' </summary>
    Private Function UpdateAssignmentTable(ByVal dtAssignment As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetAssignment_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtAssignment)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtAssignment.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes billed assignment rows. Example: three added rows return 3 from Update and True from
    ''' this function.
    ''' </summary>
    Private Function UpdateBilledAssignmentTable(ByVal dtBilledAssignment As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetBilledAssignment_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtBilledAssignment)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtBilledAssignment.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes rows of the billed assignment to set main association table, with the same
    ''' True/False/throw mapping as the other writers.
    ''' </summary>
    Private Function UpdateBilledAssignmentSetMainAssocTable(ByVal dtBilledAssignmentSetMainAssoc As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetBilledAssignmentSetMainAssoc_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtBilledAssignmentSetMainAssoc)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtBilledAssignmentSetMainAssoc.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes call pickup group rows. A DBConcurrencyException from Update propagates to the caller
    ''' instead of becoming False.
    ''' </summary>
    Private Function UpdateCallPickUpGroupTable(ByVal dtCallPickUpGroup As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetCallPickUpGroup_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtCallPickUpGroup)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtCallPickUpGroup.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes call pickup group member rows through the matching blank select command.
    ''' </summary>
    Private Function UpdateCallPickUpGroupMemberTable(ByVal dtCallPickUpGroupMember As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetCallPickUpGroupMember_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtCallPickUpGroupMember)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtCallPickUpGroupMember.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes directory line rows. If the table holds two modified rows and one deleted row, Update
    ''' returns 3 and the function returns True.
    ''' </summary>
    Private Function UpdateDirectoryLineTable(ByVal dtDirectoryLine As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetDirectoryLine_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtDirectoryLine)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtDirectoryLine.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes directory line property rows through the matching blank select command.
    ''' </summary>
    Private Function UpdateDirectoryLinePropertiesTable(ByVal dtDirectoryLineProperties As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetDirectoryLineProperties_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtDirectoryLineProperties)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtDirectoryLineProperties.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes intercom group rows. Its connection is separate from the one used for intercom group
    ''' members, so the two writes are independent calls.
    ''' </summary>
    Private Function UpdateIntercomGroupTable(ByVal dtIntercomGroup As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetIntercomGroup_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtIntercomGroup)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtIntercomGroup.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes intercom group member rows through the matching blank select command.
    ''' </summary>
    Private Function UpdateIntercomGroupMemberTable(ByVal dtIntercomGroupMember As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetIntercomGroupMember_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtIntercomGroupMember)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtIntercomGroupMember.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Writes set button rows. The result is True as soon as at least one row was written.
    ''' </summary>
    Private Function UpdateSetButtonTable(ByVal dtSetButton As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSetButton_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSetButton)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSetButton.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function


    ''' <summary>
    ''' Writes set button feature rows through the matching blank select command.
    ''' </summary>
    Private Function UpdateSetButtonFeaturesTable(ByVal dtSetButtonFeatures As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSetButtonFeatures_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSetButtonFeatures)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSetButtonFeatures.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function


    ''' <summary>
    ''' Writes set main rows through the matching blank select command.
    ''' </summary>
    Private Function UpdateSetMainTable(ByVal dtSetMain As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSetMain_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSetMain)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSetMain.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function

    ''' <summary>
    ''' Saves port group rows under the select command for the current switch. Like
    ''' GetCairsKeyFeature_Switch, it reads m_SwitchGUID, so that field must already hold the
    ''' switch.
    ''' </summary>
    Private Function SaveNewImportGroup(ByVal dtcairsPortGroup As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        ' The switch GUID shapes only the select command. The rows written come from the RowState
        ' of rows in dtcairsPortGroup.
        cmd = GetPortGroup_SwitchGUIDCommand(db, m_SwitchGUID)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtcairsPortGroup)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtcairsPortGroup.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If


    End Function


    ''' <summary>
    ''' Writes EWSD port sync rows. Unlike UpdateSwitchSyncLog_EWSDTable, a count of zero here
    ''' returns False.
    ''' </summary>
    Private Function UpdateSwitchSync_EWSD_PortTable(ByVal dtSwitchSyncPort As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetSwitchSync_EWSD_Port_BlankCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncPort)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncPort.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If


    End Function

    ''' <summary>
    ''' Saves port detail rows under the select command from GetPortDetailsTableSetupCommand, which
    ''' takes no key beyond the helper.
    ''' </summary>
    Private Function SavePortDetailChanges(ByVal dtPortDetail As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetPortDetailsTableSetupCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtPortDetail)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtPortDetail.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function


    ''' <summary>
    ''' Saves import log rows through the blank import log select command rather than the sync-type
    ''' and switch command used by SaveImportLogChanges. The result mapping is the same.
    ''' </summary>
    Private Function SaveSwitchSyncImportLogChanges_DAO(ByVal dtSwitchSyncImportLog As DataTable) As Boolean
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim dbConnection As DbConnection = db.DB.CreateConnection()
        Dim rowsAffected As Integer = 0
        Dim da As DbDataAdapter
        cmd = GetBlankSwitchSyncImportLog_DAOCommand(db)
        da = db.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = dbConnection
        rowsAffected = da.Update(dtSwitchSyncImportLog)

        If rowsAffected > 0 Then
            Return True
        ElseIf rowsAffected = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " + dtSwitchSyncImportLog.TableName + ". Do not update any similar records, Contact Fabrikam!")
        End If

    End Function



End Class
