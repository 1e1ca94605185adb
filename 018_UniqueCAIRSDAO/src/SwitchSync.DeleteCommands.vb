' Builds the database commands that the SwitchSync data-access class uses for two reads of a
' key-feature-list view and for deleting rows from assignment, set, button, directory-line, group,
' port, EWSD sync, report, request and log tables. Each private function takes the caller's
' DAOHelper, creates a fresh DAOCommandBuilder and a schema object for its target, and appends the
' statement in order: SELECT or DELETE FROM the name, then WHERE, then one or more conditions. It
' then returns the result of BuildDbCommand(True) without running it. No state survives between
' calls, so the functions do not depend on each other or on call order.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region " Query Command "

    'GetMultiCairsKeyFeatureListData_GUIDCommand: DDL079.015
    Private Function GetMultiCairsKeyFeatureListData_GUIDCommand(ByVal doHelper As DAOHelper, ByVal featureKeyMapFeatIndexGUID As System.Guid) As System.Data.Common.DbCommand

        ' The schema object supplies only the view name and column names here; a new instance per
        ' call means nothing is shared with other commands.
        Dim switchSync As New SwitchSyncKeyFeatureList
        ' Fragments are appended in the order of the calls, so the SELECT text must come first,
        ' then WHERE, then the condition.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        ' SELECT *
        sqlCmdBuilder.AddRawSQLText("SELECT * From " & switchSync.ViewName)
        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")
        '  AND (SwitchSyncFKM.FeatureKeyMapFeatIndexGUID = @guid)
        sqlCmdBuilder.AddSQLExpression(switchSync.Fn(SwitchSyncKeyFeatureList.Fields.FeatureKeyMapFeatIndexGUID), "=", featureKeyMapFeatIndexGUID, System.Data.DbType.Guid)

        ' Unlike the switch-GUID query below, this one adds no ORDER BY, so the database decides
        ' the row order.
        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function

    'GetMultiCairsKeyFeatureListData_Command: DDL079.014
    Private Function GetMultiCairsKeyFeatureListData_Command(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' This reads the same view as the previous query, but filters on SwitchGUID. One call
        ' therefore returns the rows of a whole switch rather than those of a single
        ' feature-key-map index.
        Dim switchSync As New SwitchSyncKeyFeatureList
        ' The builder is created fresh here as well, so a command built earlier cannot leak
        ' fragments into this one.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        ' SELECT *
        sqlCmdBuilder.AddRawSQLText("SELECT * From " & switchSync.ViewName)
        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")
        '  AND (SwitchSyncFKM.SwitchGUID = @guid)
        sqlCmdBuilder.AddSQLExpression(switchSync.Fn(SwitchSyncKeyFeatureList.Fields.SwitchGUID), "=", switchGUID, System.Data.DbType.Guid)
        '  ORDER BY ... 
        sqlCmdBuilder.AddRawSQLText(" ORDER BY " & switchSync.Fn(SwitchSyncKeyFeatureList.Fields.Button_Type))
        ' The leading comma joins Hierarchy to the ORDER BY list opened on the previous line, so
        ' these two calls must stay in this order. Rows sort by Button_Type first, then by
        ' Hierarchy within each Button_Type. For example, the (Button_Type, Hierarchy) pairs
        ' (2,1), (1,3), (1,2) come back as (1,2), (1,3), (2,1), since SQL sorts ascending by
        ' default.
        sqlCmdBuilder.AddRawSQLText(", " & switchSync.Fn(SwitchSyncKeyFeatureList.Fields.Hierarchy))
        ' The sort columns are concatenated as text, while the switch value travels through
        ' AddSQLExpression with DbType.Guid like every other caller-supplied key in this file.
        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteAssignment_setGUIDCommand: DDL079.016
    Private Function DeleteAssignment_setGUIDCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As System.Guid) As System.Data.Common.DbCommand

        ' Like every delete builder here, this starts from an empty builder and writes a
        ' single-table DELETE, so no join or cascade is part of the command text.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        ' The argument is named setMainGUID, but it is matched against the Assignment table's
        ' SetGUID field. Every assignment row carrying that set key is removed.
        Dim assignmentTable As New Common.Schema.Assignment

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & assignmentTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetMainGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(assignmentTable.Fn(Common.Schema.Assignment.Fields.SetGUID), "=", setMainGUID, DbType.Guid)

        ' In SQL a DELETE that matches no rows simply affects zero rows, so a set with no
        ' assignments produces no error here.
        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSync_EWSD_KeyFeature_GUIDCommand: DDL079.017
    Private Function DeleteSwitchSync_EWSD_KeyFeature_GUIDCommand(ByVal doHelper As DAOHelper, ByVal dataSyncFKMGUID As System.Guid) As System.Data.Common.DbCommand

        ' The filter is the row's own GUID field. Only rows with that exact key go, unlike
        ' DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUIDCommand, which clears the same table by
        ' switch.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        ' SwitchSync_EWSD_KeyFeature is written without a namespace prefix and resolves through
        ' the Imports at the top of the file.
        Dim switchSyncFKMTable As New SwitchSync_EWSD_KeyFeature

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSyncFKMTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchSyncFKMGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSyncFKMTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.GUID), "=", dataSyncFKMGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSync_EWSD_HuntGroup_GUIDCommand: DDL079.018
    Private Function DeleteSwitchSync_EWSD_HuntGroup_GUIDCommand(ByVal doHelper As DAOHelper, ByVal dataSyncHuntGUID As System.Guid) As System.Data.Common.DbCommand

        ' This is the single-row counterpart of
        ' DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUIDCommand: the same table, but keyed on the
        ' hunt-group sync row's GUID field.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_HuntGroupTable As New SwitchSync_EWSD_HuntGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_HuntGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchSyncHuntGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_HuntGroupTable.Fn(SwitchSync_EWSD_HuntGroup.Fields.GUID), "=", dataSyncHuntGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUIDCommand: DDL079.020
    Private Function DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' SwitchGUID is matched instead of the row GUID, so one execution can remove many
        ' key-feature sync rows, every one recorded for that switch.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_KeyFeatureTable As New SwitchSync_EWSD_KeyFeature

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_KeyFeatureTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_KeyFeatureTable.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        ' The returned command has not been executed; its row count is only known once the caller
        ' runs it.
        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' This prunes the import log by age rather than by key. It is the only builder here that takes
    ''' a DateTime and compares with "&lt;".
    ''' </summary>
    Private Function GetDeleteDate_SwitchSyncImportLogCommand(ByVal doHelper As DAOHelper, ByVal deleteDate As DateTime) As System.Data.Common.DbCommand
        ' Here the table object is created before the builder, the reverse of the other functions;
        ' only the order of the AddRawSQLText calls affects the SQL.
        Dim switchSyncImportLogTable As New SwitchSyncImportLog
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSyncImportLogTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (DateCount < "&deleteDate&")
        sqlCmdBuilder.AddSQLExpression(switchSyncImportLogTable.Fn(SwitchSyncImportLog.Fields.Date_Time), "<", deleteDate, DbType.Date)

        ' The comparison is strict, so a row whose Date_Time equals deleteDate is kept and only
        ' earlier rows are deleted. The value is declared as DbType.Date, so whether a time-of-day
        ' part of deleteDate takes part in the comparison depends on the data provider.
        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function

    'DeleteCallPickUpGroup_GUIDCommand: DDL079.019
    Private Function DeleteCallPickUpGroup_GUIDCommand(ByVal doHelper As DAOHelper, ByVal callPickUpGroupGUID As System.Guid) As System.Data.Common.DbCommand

        ' This deletes the call pick-up group row itself, matched on its GUID field. Member rows
        ' are handled by the next function, which is keyed by set button.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim callPickUpGroupTable As New Common.Schema.CallPickUpGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & callPickUpGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (CallPickUpGroupGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(callPickUpGroupTable.Fn(Common.Schema.CallPickUpGroup.Fields.GUID), "=", callPickUpGroupGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteCallPickUpGroupMember_SetButtonGUIDCommand: DDL079.021
    Private Function DeleteCallPickUpGroupMember_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As System.Guid) As System.Data.Common.DbCommand

        ' Keyed on SetButtonGUID, so every call pick-up membership attached to one set button is
        ' removed in a single statement, whichever group it belongs to.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim callPickUpGroupMemberTable As New Common.Schema.CallPickUpGroupMember

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & callPickUpGroupMemberTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetButtonGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(callPickUpGroupMemberTable.Fn(Common.Schema.CallPickUpGroupMember.Fields.SetButtonGUID), "=", setButtonGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteDirectoryLine_GUIDCommand: DDL079.022
    Private Function DeleteDirectoryLine_GUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryLineGUID As System.Guid) As System.Data.Common.DbCommand

        ' This deletes one directory line by its GUID field. The next function deletes from the
        ' same table by the owning set button.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim directoryLineTable As New Common.Schema.DirectoryLine

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & directoryLineTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (DirectoryLineGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(directoryLineTable.Fn(Common.Schema.DirectoryLine.Fields.GUID), "=", directoryLineGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteDirectoryLine_SetButtonGUIDCommand: DDL079.023
    Private Function DeleteDirectoryLine_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As System.Guid) As System.Data.Common.DbCommand

        ' This uses the same table as DeleteDirectoryLine_GUIDCommand but filters on
        ' SetButtonGUID, so all directory lines of one button go at once.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim directoryLineTable As New Common.Schema.DirectoryLine

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & directoryLineTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetButtonGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(directoryLineTable.Fn(Common.Schema.DirectoryLine.Fields.SetButtonGUID), "=", setButtonGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteDirectoryLineProperties_GUIDCommand: DDL079.024
    Private Function DeleteDirectoryLineProperties_GUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryLinePropertiesGUID As System.Guid) As System.Data.Common.DbCommand

        ' The properties row is matched on its own GUID field, not on a directory-line key, so the
        ' caller must pass the properties row's GUID.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim directoryLinePropertiesTable As New Common.Schema.DirectoryLineProperties

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & directoryLinePropertiesTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (DirectoryLinePropertiesGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(directoryLinePropertiesTable.Fn(Common.Schema.DirectoryLineProperties.Fields.GUID), "=", directoryLinePropertiesGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteIntercomGroup_GUIDCommand: DDL079.025
    Private Function DeleteIntercomGroup_GUIDCommand(ByVal doHelper As DAOHelper, ByVal intercomGroupGUID As System.Guid) As System.Data.Common.DbCommand

        ' This deletes the intercom group row by its GUID field; members are removed separately,
        ' by set button, in the next function.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim intercomGroupTable As New Common.Schema.IntercomGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & intercomGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (IntercomGroupGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(intercomGroupTable.Fn(Common.Schema.IntercomGroup.Fields.GUID), "=", intercomGroupGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteIntercomGroupMember_SetButtonGUIDCommand: DDL079.026
    Private Function DeleteIntercomGroupMember_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As System.Guid) As System.Data.Common.DbCommand

        ' Every intercom-group membership tied to the given set button is removed, regardless of
        ' which group it is in.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim intercomGroupMemberTable As New Common.Schema.IntercomGroupMember

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & intercomGroupMemberTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetButtonGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(intercomGroupMemberTable.Fn(Common.Schema.IntercomGroupMember.Fields.SetButtonGUID), "=", setButtonGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteFeatureKeyMap_GUIDCommand: DDL079.027
    Private Function DeleteFeatureKeyMap_GUIDCommand(ByVal doHelper As DAOHelper, ByVal fkmGUID As System.Guid) As System.Data.Common.DbCommand

        ' This removes a feature key map row by its GUID field. Its per-index rows in
        ' FeatureKeyMapFeatIndex are deleted by the next function, one GUID at a time.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim featureKeyMapTable As New Common.Schema.FeatureKeyMap

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & featureKeyMapTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (FeatureKeyMapGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(featureKeyMapTable.Fn(Common.Schema.FeatureKeyMap.Fields.GUID), "=", fkmGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteFeatureKeyMapFeatIndex_GUIDCommand: DDL079.028
    Private Function DeleteFeatureKeyMapFeatIndex_GUIDCommand(ByVal doHelper As DAOHelper, ByVal fkmFeatGUID As System.Guid) As System.Data.Common.DbCommand

        ' FeatureKeyMapFeatIndex is named without the Common.Schema prefix that neighbouring
        ' functions use. It resolves through the file's Imports, so renaming a namespace affects
        ' it.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim featureKeyMapFeatIndexTable As New FeatureKeyMapFeatIndex

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & featureKeyMapFeatIndexTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (FeatureKeyMapFeatIndexGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(featureKeyMapFeatIndexTable.Fn(FeatureKeyMapFeatIndex.Fields.GUID), "=", fkmFeatGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeletePortDetail_GUIDCommand: DDL079.029
    Private Function DeletePortDetail_GUIDCommand(ByVal doHelper As DAOHelper, ByVal portGUID As System.Guid) As System.Data.Common.DbCommand

        ' The portGUID argument is compared with PortDetail's own GUID field, so it identifies a
        ' port-detail row rather than a port elsewhere.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim portDetailTable As New Common.Schema.PortDetail

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & portDetailTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (PortGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(portDetailTable.Fn(Common.Schema.PortDetail.Fields.GUID), "=", portGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeletePortGroup_GUIDCommand: DDL079.030
    Private Function DeletePortGroup_GUIDCommand(ByVal doHelper As DAOHelper, ByVal portGroupGUID As System.Guid) As System.Data.Common.DbCommand

        ' This deletes one port group by its GUID field; nothing else in the command touches
        ' related tables.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim portGroupTable As New Common.Schema.PortGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & portGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (PortGroupGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(portGroupTable.Fn(Common.Schema.PortGroup.Fields.GUID), "=", portGroupGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSetButton_GUIDCommand: DDL079.031
    Private Function DeleteSetButton_GUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As System.Guid) As System.Data.Common.DbCommand

        ' This deletes a single set button by its GUID field. DeleteSetButton_SetGUIDCommand below
        ' clears all buttons of a set instead.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim setButtonTable As New Common.Schema.SetButton

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & setButtonTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetButtonGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(setButtonTable.Fn(Common.Schema.SetButton.Fields.GUID), "=", setButtonGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSetButton_SetGUIDCommand: DDL079.032
    Private Function DeleteSetButton_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As System.Guid) As System.Data.Common.DbCommand

        ' This uses the same table as the previous function but is keyed on SetGUID, so one
        ' execution removes every button row belonging to the set.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim setButtonTable As New Common.Schema.SetButton

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & setButtonTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(setButtonTable.Fn(Common.Schema.SetButton.Fields.SetGUID), "=", setGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSetButtonFeatures_SetButtonGUIDCommand: DDL079.033
    Private Function DeleteSetButtonFeatures_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As System.Guid) As System.Data.Common.DbCommand

        ' Filtering on SetButtonGUID removes all feature rows of one button at once, however many
        ' there are.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim setButtonFeaturesTable As New Common.Schema.SetButtonFeatures

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & setButtonFeaturesTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SetButtonGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(setButtonFeaturesTable.Fn(Common.Schema.SetButtonFeatures.Fields.SetButtonGUID), "=", setButtonGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSetMain_GUIDCommand: DDL079.034
    Private Function DeleteSetMain_GUIDCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As System.Guid) As System.Data.Common.DbCommand

        ' The set's main row is matched on its GUID field. Rows in other tables that carry this
        ' set key, such as assignments and set buttons, have their own delete builders above.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim setMainTable As New Common.Schema.SetMain

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & setMainTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (GUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(setMainTable.Fn(Common.Schema.SetMain.Fields.GUID), "=", setMainGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchReportsEWSDRemoteDN_SwitchGUIDCommand: DDL079.035
    Private Function DeleteSwitchReportsEWSDRemoteDN_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' The remote-DN report rows are cleared per switch, through the SwitchGUID field, not per
        ' row.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchReports_EWSD_RemoteDNTable As New SwitchReports_EWSD_RemoteDN

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchReports_EWSD_RemoteDNTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchReports_EWSD_RemoteDNTable.Fn(SwitchReports_EWSD_RemoteDN.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchReportsEWSDSetDevice_SwitchGUIDCommand: DDL079.036
    Private Function DeleteSwitchReportsEWSDSetDevice_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' This works the same way as the remote-DN report delete, but for the set-device report
        ' table: every row recorded for the switch is removed.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchReports_EWSD_SetDeviceTable As New SwitchReports_EWSD_SetDevice

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchReports_EWSD_SetDeviceTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchReports_EWSD_SetDeviceTable.Fn(SwitchReports_EWSD_SetDevice.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchRequest_GUIDCommand: DDL079.037
    Private Function DeleteSwitchRequest_GUIDCommand(ByVal doHelper As DAOHelper, ByVal switchRequestGUID As System.Guid) As System.Data.Common.DbCommand

        ' This deletes one switch request, matched on its GUID field.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchRequestTable As New Common.Schema.SwitchRequest

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchRequestTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchRequestGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchRequestTable.Fn(Common.Schema.SwitchRequest.Fields.GUID), "=", switchRequestGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSyncLog_EWSDTable_OldLogCommand: Common.CommonData.DeleteOldSwitchSyncLogs
    Private Function DeleteSwitchSyncLog_EWSDTable_OldLogCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand

        ' This takes no key from the caller. The only condition is fixed, so every execution
        ' targets the same set of log rows.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSyncLogTable As New Common.Schema.SwitchSyncLog_EWSD

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSyncLogTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (KeepDays = -1)
        sqlCmdBuilder.AddSQLExpression(switchSyncLogTable.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.KeepDays), "=", -1, DbType.Int32)

        ' The literal -1 is passed to AddSQLExpression typed as Int32, just like the
        ' caller-supplied values elsewhere. Rows whose KeepDays holds any other value, including
        ' NULL, do not satisfy "=" and stay.
        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSyncLog_EWSDGUIDCommand: DDL079.006
    Private Function DeleteSwitchSyncLog_EWSDGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchSyncLogGUID As System.Guid) As System.Data.Common.DbCommand

        ' This is the keyed counterpart of the previous function: it removes one EWSD sync-log row
        ' by its GUID field, whatever its KeepDays value.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSyncLogTable As New Common.Schema.SwitchSyncLog_EWSD

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSyncLogTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchSyncLogClEWSDGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSyncLogTable.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.GUID), "=", switchSyncLogGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

#End Region

#Region " EWSD "

    'DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUIDCommand: DDL079.038
    Private Function DeleteAllSwitchSync_EWSD_SetDevice_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' The whole set-device sync table content for one switch is removed via SwitchGUID. The
        ' two functions below narrow this to one row, or to unassigned rows of one port.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_SetDeviceTable As New SwitchSync_EWSD_SetDevice

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_SetDeviceTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSync_EWSD_SetDevice_GUIDCommand: DDL079.039
    Private Function DeleteSwitchSync_EWSD_SetDevice_GUIDCommand(ByVal doHelper As DAOHelper, ByVal dataSyncSetDeviceGUID As System.Guid) As System.Data.Common.DbCommand

        ' Only the set-device sync row whose GUID field equals the argument is deleted.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_SetDeviceTable As New SwitchSync_EWSD_SetDevice

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_SetDeviceTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchSyncSetDeviceGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.GUID), "=", dataSyncSetDeviceGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_PortCommand: DDL079.040
    Private Function DeleteSwitchSync_EWSD_SetDevice_SwitchGUID_PortCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid, ByVal portName As String) As System.Data.Common.DbCommand

        ' All three conditions must hold: the row belongs to the switch, sits on the named port,
        ' and has no DirectoryNumberGUID. Rows of that port that already carry a directory number
        ' are kept.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_SetDeviceTable As New SwitchSync_EWSD_SetDevice

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_SetDeviceTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        '  AND (Port = value)
        sqlCmdBuilder.AddRawSQLText(" AND (")
        ' The port name is matched with "=" as a String value, so only exact matches per the
        ' database's comparison rules are deleted.
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name), "=", portName, DbType.String)

        '  AND (DirectoryNumberGUID IS NULL)
        sqlCmdBuilder.AddRawSQLText(") AND (")
        ' The NULL test is written as raw text because "= NULL" never evaluates true in SQL. The
        ' trailing space keeps the keyword apart from the closing parenthesis.
        sqlCmdBuilder.AddRawSQLText(switchSync_EWSD_SetDeviceTable.Fn(SwitchSync_EWSD_SetDevice.Fields.DirectoryNumberGUID) & " IS NULL ")
        ' This closes the parenthesis opened by ") AND (". The resulting shape is: WHERE
        ' switch-condition AND (port-condition) AND (DirectoryNumberGUID IS NULL). Any edit must
        ' keep these parentheses balanced.
        sqlCmdBuilder.AddRawSQLText(")")

        ' The same builder call finishes the command whether it has one condition or three.
        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUIDCommand: DDL079.041
    Private Function DeleteAllSwitchSync_EWSD_HuntGroup_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' This clears every hunt-group sync row of the switch via SwitchGUID.
        ' DeleteSwitchSync_EWSD_HuntGroup_GUIDCommand removes one row instead.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_HuntGroupTable As New SwitchSync_EWSD_HuntGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_HuntGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_HuntGroupTable.Fn(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSwitchSync_EWSD_Port_GUIDCommand: DDL079.042
    Private Function DeleteSwitchSync_EWSD_Port_GUIDCommand(ByVal doHelper As DAOHelper, ByVal datasyncPortGUID As System.Guid) As System.Data.Common.DbCommand

        ' The datasyncPortGUID argument is compared with the port sync table's GUID field, so
        ' exactly the rows with that key are removed.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_PortTable As New SwitchSync_EWSD_Port

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_PortTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (datasyncPortGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_PortTable.Fn(SwitchSync_EWSD_Port.Fields.GUID), "=", datasyncPortGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)


    End Function

    'DeleteAllSwitchSync_EWSD_Port_SwitchGUIDCommand: DDL079.043
    Private Function DeleteAllSwitchSync_EWSD_Port_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid) As System.Data.Common.DbCommand

        ' This is the per-switch counterpart of the previous function: it targets the same table
        ' through SwitchGUID and can remove many rows in one execution.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchSync_EWSD_PortTable As New SwitchSync_EWSD_Port

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchSync_EWSD_PortTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchSync_EWSD_PortTable.Fn(SwitchSync_EWSD_Port.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region " Others "

    'DeleteOfficeHuntGroupMember_GUIDCommand: DDL079.044
    Private Function DeleteOfficeHuntGroupMember_GUIDCommand(ByVal doHelper As DAOHelper, ByVal officeHuntGroupMemberGUID As System.Guid) As System.Data.Common.DbCommand

        ' One office hunt-group member row goes, matched on its own GUID field, not on its group.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim officeHuntGroupMemberTable As New Common.Schema.OfficeHuntGroupMember

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & officeHuntGroupMemberTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (OfficeHuntGroupMemberGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(officeHuntGroupMemberTable.Fn(Common.Schema.OfficeHuntGroupMember.Fields.GUID), "=", officeHuntGroupMemberGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function

    'DeleteSpeedDialGroup_GUIDCommand: DDL079.045
    Private Function DeleteSpeedDialGroup_GUIDCommand(ByVal doHelper As DAOHelper, ByVal speedDialGroupGUID As System.Guid) As System.Data.Common.DbCommand

        ' Only the speed-dial group row is deleted here. Its member rows are removed by the next
        ' function, which takes the same group GUID.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim speedDialGroupTable As New Common.Schema.SpeedDialGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & speedDialGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SpeedDialGroupGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(speedDialGroupTable.Fn(Common.Schema.SpeedDialGroup.Fields.GUID), "=", speedDialGroupGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

    'DeleteSpeedDialGroupMember_SpeedDialGroupGUIDCommand: DDL079.046
    Private Function DeleteSpeedDialGroupMember_SpeedDialGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal speedDialGroupGUID As System.Guid) As System.Data.Common.DbCommand

        ' Members are matched on SpeedDialGroupGUID, so passing the same value used for
        ' DeleteSpeedDialGroup_GUIDCommand clears every member of that group.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim speedDialGroupMemberTable As New Common.Schema.SpeedDialGroupMember

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & speedDialGroupMemberTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  AND (SpeedDialGroupGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(speedDialGroupMemberTable.Fn(Common.Schema.SpeedDialGroupMember.Fields.SpeedDialGroupGUID), "=", speedDialGroupGUID, DbType.Guid)

        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function

    'DeleteSwitchHuntGroup_switchGUID_pilotMemberGUIDCommand: DDL079.047
    Private Function DeleteSwitchHuntGroup_switchGUID_pilotMemberGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As System.Guid, ByVal pilotMemberGUID As System.Guid) As System.Data.Common.DbCommand

        ' Both the switch and the pilot member must match. A hunt group of the same pilot on
        ' another switch, or another pilot on this switch, is not touched.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchHuntGroupTable As New Common.Schema.SwitchHuntGroup

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchHuntGroupTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  (SwitchGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchHuntGroupTable.Fn(Common.Schema.SwitchHuntGroup.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        '  AND (PilotMemberGUID = @Guid)
        sqlCmdBuilder.AddRawSQLText(" AND (")
        ' The Pilot_Member field is compared as a Guid, so pilotMemberGUID must be a member key
        ' rather than a number or name.
        sqlCmdBuilder.AddSQLExpression(switchHuntGroupTable.Fn(Common.Schema.SwitchHuntGroup.Fields.Pilot_Member), "=", pilotMemberGUID, DbType.Guid)
        ' The closing parenthesis pairs with the " AND (" text above. Without it, the generated
        ' SQL would have an unbalanced parenthesis.
        sqlCmdBuilder.AddRawSQLText(")")

        ' The result has the form WHERE switch-condition AND (pilot-condition), with both values
        ' handed to the builder typed as Guid.
        Return sqlCmdBuilder.BuildDbCommand(True)
    End Function


    'DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUIDCommand: DDL079.048
    Private Function DeleteSwitchHuntGroupMembers_DirectoryHuntGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryHuntGroupGUID As System.Guid) As System.Data.Common.DbCommand

        ' Member rows are matched on DirectoryHuntGroupGUID, so every member of the given hunt
        ' group is removed in one statement.
        Dim sqlCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim switchHuntGroupMemberTable As New Common.Schema.SwitchHuntGroupMember

        '  DELETE FROM <table>
        sqlCmdBuilder.AddRawSQLText("DELETE FROM " & switchHuntGroupMemberTable.TableName)

        '  WHERE
        sqlCmdBuilder.AddRawSQLText(" WHERE ")

        '  (DirectoryHuntGroupGUID = @Guid)
        sqlCmdBuilder.AddSQLExpression(switchHuntGroupMemberTable.Fn(Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID), "=", directoryHuntGroupGUID, DbType.Guid)

        ' Like every function in this file, this only builds the command; executing it, and
        ' ordering it against the hunt-group delete above, happens wherever the command is used.
        Return sqlCmdBuilder.BuildDbCommand(True)

    End Function

#End Region

End Class
