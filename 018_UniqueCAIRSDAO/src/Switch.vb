' Serves as the data-access class for switch records: base-class record handling, custom list,
' lookup and maintenance actions chosen by action key, and a refresh monitor view. Each action
' reads its inputs from the ModelState hash table and leaves its result there, usually under
' "DataSet", sometimes also setting ModelState.Exception. After the base insert and select, every
' global setting definition for the switch's type is checked, and any that has no setting row for
' the switch is created. Several lookups are delegated to other DAO classes (SwitchGlobalSetting,
' SwitchSettingDefinition, Site) by building a fresh ModelState and calling ProcessRequest on
' them.
Imports System.Data.Common

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Properties

''' <summary>
''' Extends DAOBase with switch-specific settings, custom action keys and post-processing of insert,
''' select and delete.
''' </summary>
Public Class Switch
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' Shared because its result is passed into MyBase.New, before any instance state exists; it
    ''' names the schema, primary sort field, site-association actions and display keys that the
    ''' base class uses.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Common.Actions.Switch, "Switch")
        '----------------------------------------------------------------
        '                   CLASSIC - CHANGE BEGIN
        '----------------------------------------------------------------
        result.PrimarySortField = Schema.Switch.Fields.Switch_Name.ToString

        '----------------------------------------------------------------
        '                   CLASSIC - CHANGE END
        '----------------------------------------------------------------
        result.SourceSchema = New Schema.Switch
        ' The site-association values give the base class the table schema and the display keys it
        ' uses to read and update links between switches and sites.
        result.Actions.Site.AssociationSchema = New DTO.Table.SwitchSiteAssoc.SchemaName
        result.Actions.Site.SelectSiteAssociation = "Switch.SelectSiteAssoc"
        result.Actions.Site.UpdateSiteAssociation = "Switch.UpdateSiteAssoc"
        result.Displays.InsertUpdate = "Switch.InsertUpdate"
        result.Displays.List = "Switch.List"

        Return result
    End Function

    ''' <summary>
    ''' Dispatches on the exact ActionKey string; any key not listed here falls through to the base
    ''' class, so a new custom action needs both a case here and a handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "Switch.LIST.SwitchType" 'types that can be scripted
                Do_SwitchTypeList(p_modelState)
            Case "Switch.LIST.DialPlanSwitchAssoc"
                Do_DialplanSwitchAssoc(p_modelState)
            Case "Switch.LIST.DropDown"
                Do_PickList(p_modelState)
            Case "Switch.LIST.GetMySwitchType"
                Do_GetMySwitchType(p_modelState)
            Case "Switch.LIST.BYSITE"
                Do_ListBySwitchType(p_modelState)
            Case "Switch.LIST.ListSiteAndSwitch"
                Do_GetSwitchAndSite(p_modelState)
            Case "Switch.LIST.Monitor"
                ListMonitor(p_modelState)
            Case "Switch.DELETE.ClearMonitor"
                ClearMonitor(p_modelState)
            Case "Switch.LIST.Simple"
                SimpleList(p_modelState)
            ' Unrecognised keys go to the base implementation, which handles the standard insert,
            ' select, update and delete actions configured in Settings.
            Case Else 'custom
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Builds a monitor table with one row per refresh record of each visible switch, then one bare
    ''' row for each visible switch with no refresh record; a "GUID" entry narrows it to a single
    ''' switch.
    ''' </summary>
    Private Sub ListMonitor(ByVal p_modelState As Utilities.ModelState)
        Dim sch As New Common.Schema.Switch()

        Dim switchDT As DataTable
        ' With a GUID the switch table is filtered to that switch; otherwise all switches are read
        ' in name order, which sets the order of the rows appended for switches without refresh
        ' records.
        If p_modelState.HashTable.ContainsKey("GUID") Then
            Dim itm As New Utilities.Search.Item(sch.Fn(Schema.Switch.Fields.GUID), "=", p_modelState.HashTable.Item("GUID"), DbType.Guid)
            switchDT = MyBase.DoSelectWithoutDisplay(sch.TableName, itm)
        Else
            switchDT = MyBase.DoSelectWithoutDisplay(sch.TableName, , " ORDER BY " + sch.Fn(Schema.Switch.Fields.Switch_Name), , )
        End If

        ' The whole switch-to-site association table is read, because it is needed to work out
        ' which switches a site-limited user may see.
        Dim extraSch As New Common.Schema.SwitchSiteAssociation
        Dim SwitchSiteTable As DataTable = MyBase.DoSelectWithoutDisplay(extraSch.TableName, , , , )

        ' For site-limited users, a switch stays visible only if at least one of its site
        ' associations points to a site in the user's SiteIDList; the list being filled holds
        ' switch GUIDs, despite its name.
        If m_UserPrivs.IsLimitedBySite Then
            Dim siteIDList As New List(Of Guid)
            Dim SiteColIndex As Int32 = SwitchSiteTable.Columns(extraSch.Fn(Schema.SwitchSiteAssociation.Fields.SiteGUID)).Ordinal
            Dim SwitchColIndex As Int32 = SwitchSiteTable.Columns(extraSch.Fn(Schema.SwitchSiteAssociation.Fields.SwitchGUID)).Ordinal
            Dim siteGuid As Guid
            Dim SwitchGuid As Guid

            For Each row As DataRow In SwitchSiteTable.Rows
                siteGuid = row.Item(SiteColIndex)

                If m_UserPrivs.SiteIDList.ContainsKey(siteGuid) Then
                    SwitchGuid = row.Item(SwitchColIndex)
                    If Not siteIDList.Contains(SwitchGuid) Then
                        siteIDList.Add(SwitchGuid)
                    End If
                End If
            Next

            ' Row.Delete on unchanged rows only marks them Deleted, so the loop can run over Rows;
            ' AcceptChanges then removes them, so the later loops see only visible switches.
            SiteColIndex = switchDT.Columns(sch.Fn(Schema.Switch.Fields.GUID)).Ordinal
            For Each row As DataRow In switchDT.Rows
                SwitchGuid = row.Item(SiteColIndex)
                If Not siteIDList.Contains(SwitchGuid) Then
                    row.Delete()
                End If
            Next
            switchDT.AcceptChanges()
        End If

        ' Maps switch GUID to name for the visible switches; Dictionary.Add throws if the same
        ' GUID appears twice in the switch table.
        Dim switchGuidColIndex As Int32 = switchDT.Columns(sch.Fn(Schema.Switch.Fields.GUID)).Ordinal
        Dim switchNameColIndex As Int32 = switchDT.Columns(sch.Fn(Schema.Switch.Fields.Switch_Name)).Ordinal
        Dim switchDict As New Dictionary(Of Guid, String)
        For Each row As DataRow In switchDT.Rows
            Dim switchGuid As Guid = row.Item(switchGuidColIndex)
            Dim switchName As String = row.Item(switchNameColIndex).ToString
            switchDict.Add(switchGuid, switchName)
        Next
        ' The output table is built empty from the derived schema, and its SwitchGuid column is
        ' marked visible for display.
        Dim returnSch As New Schema.SwitchRefreshDerived
        Dim returnDT As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(returnSch)
        ColumnVisible(returnDT.Columns(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.SwitchGuid))) = True


        Dim refreshSch As New Schema.SwitchRefresh()
        Dim refreshDT As DataTable = MyBase.DoSelectWithoutDisplay(refreshSch.TableName, , , , )
        Dim refreshGuidIndex As Int32 = refreshDT.Columns(refreshSch.Fn(Schema.SwitchRefresh.Fields.SwitchGuid)).Ordinal
        Dim refreshDict As New Dictionary(Of Guid, String)

        Dim reqsch As New Schema.SwitchRequest
        Dim helper As New DAOHelper

        ' Refresh rows for switches absent from switchDict (filtered out or missing) are skipped,
        ' so the monitor only shows switches the user may see.
        For Each row As DataRow In refreshDT.Rows
            Dim refreshGuid As Guid = row.Item(refreshGuidIndex)

            If switchDict.ContainsKey(refreshGuid) Then
                Dim outputRow As DataRow = returnDT.NewRow
                Dim switchName As String = switchDict.Item(refreshGuid)
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.SwitchGuid)) = refreshGuid
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.Switch_Name)) = switchName

                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.DateFinished)) = row.Item(refreshSch.Fn(Schema.SwitchRefresh.Fields.DateFinished))
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.DateScheduled)) = row.Item(refreshSch.Fn(Schema.SwitchRefresh.Fields.DateScheduled))
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.DateStarted)) = row.Item(refreshSch.Fn(Schema.SwitchRefresh.Fields.DateStarted))
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.ErrorMessage)) = row.Item(refreshSch.Fn(Schema.SwitchRefresh.Fields.ErrorMessage))
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.Status)) = row.Item(refreshSch.Fn(Schema.SwitchRefresh.Fields.Status))

                ' A non-empty request GUID marks an action as queued; when the request row exists,
                ' the script name and the requesting user's name are looked up one at a time with
                ' ExecuteScalarByRecord.
                Dim reqGuid As Guid = Utilities.GuidHelper.ObjectToGuid(row.Item(refreshSch.Fn(Schema.SwitchRefresh.Fields.RequestGuid)))
                If reqGuid = Guid.Empty Then
                    outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.ActionInQueue)) = False
                Else
                    outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.ActionInQueue)) = True

                    Dim itm As New Utilities.Search.Item(reqsch.Fn(Schema.SwitchRequest.Fields.GUID), "=", reqGuid, DbType.Guid)
                    ' If the request row is missing, ActionInQueue stays True but SwitchScript and
                    ' AddWho are left unset.
                    Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(reqsch.TableName, itm)
                    If Utilities.ADOMod.IsDataTableWithRows(dt) Then
                        Dim reqRow As DataRow = dt.Rows(0)
                        Dim pkguid As Guid = Utilities.GuidHelper.ObjectToGuid(reqRow.Item(reqsch.Fn(Schema.SwitchRequest.Fields.ScriptGUID)))
                        Dim SwitchScript As String = ExecuteScalarByRecord(helper, "SwitchScriptMain", Schema.SwitchScriptMain.Fields.Script_Name.ToString, pkguid, "GUID", False).ToString
                        outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.SwitchScript)) = SwitchScript

                        Dim userguid As Guid = Utilities.GuidHelper.ObjectToGuid(reqRow.Item(reqsch.Fn(Schema.SwitchRequest.Fields.UserGUID)))
                        Dim addWho As String = ExecuteScalarByRecord(helper, "UserLookup", Schema.UserLookup.Fields.User_Name.ToString, userguid, "GUID", False).ToString
                        outputRow.Item(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.AddWho)) = addWho

                    End If

                End If

                returnDT.Rows.Add(outputRow)

                ' Records which switches already have at least one refresh row; a switch with
                ' several refresh rows gets one output row per refresh row but appears here once.
                If Not refreshDict.ContainsKey(refreshGuid) Then
                    refreshDict.Add(refreshGuid, switchName)
                End If
            End If
        Next

        ' Switches with no refresh record still get a row holding only GUID and name, so every
        ' visible switch appears in the monitor.
        For Each kvp As KeyValuePair(Of Guid, String) In switchDict
            If Not refreshDict.ContainsKey(kvp.Key) Then
                Dim outputRow As DataRow = returnDT.NewRow
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.SwitchGuid)) = kvp.Key
                outputRow(returnSch.Fn(Schema.SwitchRefreshDerived.Fields.Switch_Name)) = kvp.Value
                returnDT.Rows.Add(outputRow)
            End If
        Next
        Dim ds As New DataSet
        ds.Tables.Add(returnDT)
        ' Assigning via Item replaces any existing "DataSet" entry instead of throwing on a
        ' duplicate key.
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns every column of every switch row without display building or site filtering.
    ''' </summary>
    Private Sub SimpleList(ByVal p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper
        Dim sch As New Schema.Switch
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)

        builder.AddRawSQLText("SELECT * FROM " & sch.TableName)
        Dim cmd As DbCommand = builder.BuildDbCommand
        Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)

        p_modelState.HashTable.Item("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Removes every row from the switch refresh table, unfiltered by switch or user, so the
    ''' monitor shows no refresh history afterwards.
    ''' </summary>
    Private Sub ClearMonitor(ByVal p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        Dim sch As New Schema.SwitchRefresh

        builder.AddRawSQLText("DELETE FROM " & sch.TableName)
        Dim cmd As DbCommand = builder.BuildDbCommand
        ' The extended timeout is used because a full-table delete may outlast the default command
        ' timeout.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        helper.DB.ExecuteNonQuery(cmd)


    End Sub

    ''' <summary>
    ''' After the base insert, the returned first row supplies the new switch's GUID and type, so
    ''' its missing global settings are created straight away.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsert(p_modelState)
        Dim returnDS As DataSet = p_modelState.HashTable("DataSet")
        ' Assumes the base insert left a DataSet whose first table has at least one row carrying
        ' GUID and Switch_Type columns.
        CheckForGlobals(returnDS.Tables(0).Rows(0).Item(Schema.Switch.Fields.GUID.ToString), returnDS.Tables(0).Rows(0).Item(Schema.Switch.Fields.Switch_Type.ToString))
    End Sub

    ''' <summary>
    ''' Selecting a switch can also write to the database: missing global setting rows for its type
    ''' are added before the result is returned.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        Dim returnDS As DataSet = p_modelState.HashTable("DataSet")
        CheckForGlobals(returnDS.Tables(0).Rows(0).Item(Schema.Switch.Fields.GUID.ToString), returnDS.Tables(0).Rows(0).Item(Schema.Switch.Fields.Switch_Type.ToString))
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        MyBase.DoDelete(p_ModelState)
    End Sub

    ''' <summary>
    ''' Replaces the generic in-use message with a specific one when the database error text names a
    ''' related table, and keeps the original exception as the inner exception.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException_ThrowItemInUseError(ex As DbException)
        Dim errMsg As String = String.Format(My.Resources.ItemCurrentlyInUse, m_settings.NameOfData)
        ' Matching uses substrings of the provider's message, such as a constraint or table name;
        ' if neither matches, the generic resource message is used.
        If ex.Message.Contains("SwitchLineClassCode") Then
            errMsg = String.Format("This switch contains one or more ""Line Class Codes"". These need to be removed before this switch can be deleted.")
        ElseIf ex.Message.Contains("SwitchSiteAssoc") Then
            errMsg = String.Format("This switch is associated to one or more Sites. Please remove these associations before attempting to delete this switch.")
        End If
        Throw New Utilities.UniqueException(errMsg, ex)
    End Sub

    ''' <summary>
    ''' Lists the switch's existing global settings, then adds a row for each global setting
    ''' definition of the switch type that has no row yet, and saves only those added rows.
    ''' </summary>
    Private Sub CheckForGlobals(ByVal switchGuid As Guid, ByVal switchType As Int32)
        Dim modState As New Utilities.ModelState("SwitchGlobalSetting.LIST")
        modState.HashTable.Add("GUID", switchGuid)
        Dim sgs As New SwitchGlobalSetting()
        sgs.ProcessRequest(modState, m_UserPrivs)
        Dim sgsDS As DataSet = modState.HashTable.Item("DataSet")
        ' Setting SettingGUID as the primary key lets Rows.Find look up an existing setting by
        ' definition GUID.
        sgsDS.Tables(0).PrimaryKey = New DataColumn() _
            {sgsDS.Tables(0).Columns(Schema.SwitchGlobalSetting.Fields.SettingGUID.ToString)}
        ' Definitions are fetched through SwitchSettingDefinition with the Global setting type and
        ' this switch's type.
        Dim ssdDS As DataSet = ListDefinitionsByType(DTO.Table.SwitchSettingDefinition.SettingType.Global, switchType)
        For Each ssddr As DataRow In ssdDS.Tables(0).Rows
            ' A definition whose GUID is not found among the existing settings needs a new row;
            ' both Setting_Type columns are set to Global.
            If sgsDS.Tables(0).Rows.Find(CType(ssddr.Item(Schema.SwitchSettingDefinition.Fields.GUID.ToString), Guid)) Is Nothing Then
                Dim newRow As DataRow = sgsDS.Tables(0).NewRow
                newRow.Item(Schema.SwitchGlobalSetting.Fields.SettingGUID.ToString) = _
                            ssddr.Item(Schema.SwitchSettingDefinition.Fields.GUID.ToString)
                newRow.Item(Schema.SwitchGlobalSetting.Fields.SwitchGuid.ToString) = switchGuid
                newRow.Item(Schema.SwitchGlobalSetting.Fields.Setting_Type.ToString) = DTO.Table.SwitchSettingDefinition.SettingType.Global
                newRow.Item(Schema.View.SwitchGlobalSettingsDetailed.Fields.Setting_Type.ToString) = DTO.Table.SwitchSettingDefinition.SettingType.Global

                'Take the default initial value from the setting definition's description
                newRow.Item(Schema.SwitchGlobalSetting.Fields.Initial_Value.ToString) = GetDefaultInitialValue(ssddr.Item(Schema.SwitchSettingDefinition.Fields.Description.ToString).ToString)
                sgsDS.Tables(0).Rows.Add(newRow)
            End If
        Next
        ' GetChanges is Nothing when no rows were added, so the update request is only sent when
        ' something is missing, and only the added rows are sent.
        If sgsDS.GetChanges IsNot Nothing Then
            ' Save updates
            modState.ActionKey = "SwitchGlobalSetting.UPDATE"
            modState.HashTable.Item("DataSet") = sgsDS.GetChanges
            sgs.ProcessRequest(modState, m_UserPrivs)
        End If

    End Sub

    ''' <summary>
    ''' Returns the text between the first ":" and the first "!" in a description; for "Default:5!"
    ''' the colon is at 7 and the bang at 9, so the substring starts at 8 with length 1 and gives
    ''' "5".
    ''' </summary>
    Public Function GetDefaultInitialValue(ByVal Description As String) As String

        Dim retValue As String = ""

        Dim ColPos As Integer = Description.IndexOf(":")
        Dim BangPos As Integer = Description.IndexOf("!")

        ' No colon, no bang, or a bang before the colon gives an empty string; "a:!" gives length
        ' 0 and also returns an empty string.
        If (ColPos = -1 Or BangPos = -1 Or ColPos > BangPos) Then
            Return retValue
        End If

        Dim StartPos As Integer = ColPos + 1
        Dim EndPos As Integer = BangPos - 1
        Dim ReturnLen As Integer = EndPos - StartPos + 1
        retValue = Description.Substring(StartPos, ReturnLen)

        Return retValue

    End Function

    ''' <summary>
    ''' Delegates to the SwitchSettingDefinition DAO's LISTDEFINITIONSBYTYPE action and returns the
    ''' "DataSet" it leaves in the hash table.
    ''' </summary>
    Private Function ListDefinitionsByType(ByVal settingType As DTO.Table.SwitchSettingDefinition.SettingType, ByVal switchType As Int32) As DataSet
        Dim ModelState As New Utilities.ModelState("SwitchSettingDefinition.LIST.LISTDEFINITIONSBYTYPE")
        ModelState.HashTable.Add("SwitchSettingType", settingType)
        ModelState.HashTable.Add("SwitchType", switchType)
        Dim ssd As New SwitchSettingDefinition()
        ssd.ProcessRequest(ModelState, m_UserPrivs)
        Return ModelState.HashTable.Item("DataSet")
    End Function

    ''' <summary>
    ''' Builds the selected record through the "Switch.Select" display, limited by the current
    ''' user's privileges.
    ''' </summary>
    Protected Overrides Function DoSelect_Execute(ByVal recordGuid As Guid, displayHelper As DisplayBuilderHelper, ByVal p_modelState As Utilities.ModelState, _
                                                   Optional primaryKeyField As String = "GUID", Optional customDropDownSearchGroup As Utilities.Search.Group = Nothing) As DataSet
        Return displayHelper.BuildDisplayDataByUserPrivileges("Switch.Select", m_UserPrivs, recordGuid, primaryKeyField, customDropDownSearchGroup, p_modelState, Nothing)
    End Function

    ''' <summary>
    ''' Fills "DataSet" with the "Switch.List" display for the current user, passing no record GUID
    ''' or search group.
    ''' </summary>
    Private Sub Do_PickList(ByVal p_modelState As Utilities.ModelState)
        Dim usrDisplay As New DisplayBuilderHelper
        Dim ds As DataSet = usrDisplay.BuildDisplayDataByUserPrivileges("Switch.List", m_UserPrivs, CType(Nothing, String), Nothing, Nothing)
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub
    ''' <summary>
    ''' Builds a query of switch identity, login and software-load columns joined to the software
    ''' load table; as an inner join, it leaves out switches whose software load GUID has no
    ''' matching row.
    ''' </summary>
    Public Function getSwitchesListCommand(ByVal daoHelper As DAOHelper) As DbCommand

        Dim switchSchema As New Unique.CAIRS.Common.Schema.Switch
        Dim SwitchSoftwareLoadSchema As New Unique.CAIRS.Common.Schema.SwitchSoftwareLoad

        Dim builderX As New DAOHelper.DAOCommandBuilder(daoHelper)
        ''Write the select list
        builderX.AddRawSQLText("SELECT " & switchSchema.Fn(Schema.Switch.Fields.GUID, True) & "," & switchSchema.Fn(Schema.Switch.Fields.Switch_Name, True) & "," & SwitchSoftwareLoadSchema.Fn(Schema.SwitchSoftwareLoad.Fields.Software_Load, True) & "," & switchSchema.Fn(Schema.Switch.Fields.Switch_Type, True) & "," & switchSchema.Fn(Schema.Switch.Fields.Description, True) & "," & switchSchema.Fn(Schema.Switch.Fields.SoftwareLoadGUID, True) & "," & switchSchema.Fn(Schema.Switch.Fields.User_Name, True) & "," & switchSchema.Fn(Schema.Switch.Fields.Password, True) & "," & switchSchema.Fn(Schema.Switch.Fields.SwitchLoginPrompt, True))
        ' Join text is made of raw fragments, so the spaces around JOIN and ON are needed to keep
        ' the SQL valid.
        builderX.AddRawSQLText(" FROM " & switchSchema.TableName & "  JOIN ")
        builderX.AddRawSQLText(SwitchSoftwareLoadSchema.TableName & " ON " & switchSchema.SQLJoin(Schema.Switch.Fields.SoftwareLoadGUID, "=", SwitchSoftwareLoadSchema.Fn(Schema.SwitchSoftwareLoad.Fields.GUID, True)))


        Return builderX.BuildDbCommand

    End Function

    ''' <summary>
    ''' Returns the distinct switch types limited to the four scriptable types, with the column
    ''' caption changed for display.
    ''' </summary>
    Private Sub Do_SwitchTypeList(ByVal p_modelState As Utilities.ModelState) 'Schema is overwitten for the describemap automatically
        Dim helper As New DAOHelper
        Dim command As DbCommand
        command = getSwitchTypeListCommand(helper)
        Dim ds As DataSet = helper.DB.ExecuteDataSet(command)

        'The "Switch Type" column caption shows spaces instead of underscores.
        ds.Tables(0).Columns(Schema.Switch.Fields.Switch_Type.ToString).Caption = Replace(Schema.Switch.Fields.Switch_Type.ToString, "_", " ")

        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Lists GUID and name of switches linked to the dial plan whose GUID is in "DialplanGuid",
    ''' using a parameterised IN subquery over the number plan association table.
    ''' </summary>
    Private Sub Do_DialplanSwitchAssoc(ByVal p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper
        '***************************************************
        'Gets the list of switches associated
        'with the given dial plan.
        '***************************************************

        Dim numPlanAssocSchema As New Schema.NumberPlanSwitchAssociation
        Dim switchSchema As New Schema.Switch
        Dim ds As New DataSet
        Dim dialPlanGuid As Guid = p_modelState.HashTable.Item("DialplanGuid")

        ' The connection is not opened here; DbDataAdapter.Fill opens a closed connection itself
        ' and closes it again afterwards.
        Dim adapter As DbDataAdapter = helper.GetAdapterWithCommandBuilder()
        Dim Connection As DbConnection = helper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        '------------------------------------------
        '   SELECT COMMAND
        '------------------------------------------
        builder.AddRawSQLText("SELECT " & switchSchema.TableName & "." & switchSchema.Fn(Schema.Switch.Fields.GUID) & ", ")
        builder.AddRawSQLText(switchSchema.TableName & "." & switchSchema.Fn(Schema.Switch.Fields.Switch_Name))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(switchSchema.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddRawSQLText(switchSchema.TableName & "." & switchSchema.Fn(Schema.Switch.Fields.GUID) & " IN ( ")
        builder.AddRawSQLText("SELECT " & numPlanAssocSchema.TableName & "." & numPlanAssocSchema.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(numPlanAssocSchema.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddRawSQLText(numPlanAssocSchema.TableName & "." & numPlanAssocSchema.Fn(Schema.NumberPlanSwitchAssociation.Fields.NumberPlanGUID).ToString & " = ")
        builder.AddSQLParameter("DialPlanGuid", dialPlanGuid, DbType.Guid)
        builder.AddRawSQLText(" ) ")
        ' The command gets its connection from the adapter path, so it must be set before Fill.
        adapter.SelectCommand = builder.BuildDbCommand
        adapter.SelectCommand.Connection = Connection
        adapter.Fill(ds)
        ' Add throws if a "DataSet" entry is already present, unlike the Item assignment used by
        ' other handlers.
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub
    ''' <summary>
    ''' Returns a DISTINCT Switch_Type query; by default it keeps only the AGS, CO, TX and
    ''' SoftSwitch types, each bound as an Int32 parameter and joined with OR.
    ''' </summary>
    Public Function getSwitchTypeListCommand(ByVal daoHelper As DAOHelper, Optional ByVal getAllSwitches As Boolean = False) As DbCommand

        Dim swSchema As New Unique.CAIRS.Common.Schema.Switch
        Dim SwitchSoftwareLoadSchema As New Unique.CAIRS.Common.Schema.SwitchSoftwareLoad

        Dim builderX As New DAOHelper.DAOCommandBuilder(daoHelper)
        ''Write the select list
        builderX.AddRawSQLText("SELECT DISTINCT " & swSchema.Fn(Schema.Switch.Fields.Switch_Type, True))
        builderX.AddRawSQLText(" FROM " & swSchema.TableName)

        ' Passing getAllSwitches as True drops the WHERE clause, so every type present in the
        ' switch table is returned.
        If Not getAllSwitches Then
            builderX.AddRawSQLText(" WHERE ")
            builderX.AddSQLExpression(Schema.Switch.Fields.Switch_Type.ToString, _
                            "=", DTO.Table.Switch.SwitchType.AGS, DbType.Int32)
            builderX.AddRawSQLText(" OR ")
            builderX.AddSQLExpression(Schema.Switch.Fields.Switch_Type.ToString, _
                            "=", DTO.Table.Switch.SwitchType.CO, DbType.Int32)
            builderX.AddRawSQLText(" OR ")
            builderX.AddSQLExpression(Schema.Switch.Fields.Switch_Type.ToString, _
                            "=", DTO.Table.Switch.SwitchType.TX, DbType.Int32) 'soft switch - TX switch type
            builderX.AddRawSQLText(" OR ")
            builderX.AddSQLExpression(Schema.Switch.Fields.Switch_Type.ToString, _
                            "=", DTO.Table.Switch.SwitchType.SoftSwitch, DbType.Int32)
        End If
        Return builderX.BuildDbCommand

    End Function

    ''' <summary>
    ''' Builds a dropdown table of the four scriptable switch types, with the numeric value in
    ''' ValueKEY and the type name in DataVALUE.
    ''' </summary>
    Private Function GetSwitchTypeTable() As DataTable
        Dim switchTypeTable As New DataTable("DropDown_" & Schema.Switch.Fields.Switch_Type.ToString)
        switchTypeTable.Columns.Add("ValueKEY")
        switchTypeTable.Columns.Add("DataVALUE")
        switchTypeTable.Rows.Add(DTO.Table.Switch.SwitchType.AGS, DTO.Table.Switch.SwitchType.AGS.ToString)
        switchTypeTable.Rows.Add(DTO.Table.Switch.SwitchType.CO, DTO.Table.Switch.SwitchType.CO.ToString)
        switchTypeTable.Rows.Add(DTO.Table.Switch.SwitchType.TX, DTO.Table.Switch.SwitchType.TX.ToString)
        switchTypeTable.Rows.Add(DTO.Table.Switch.SwitchType.SoftSwitch, DTO.Table.Switch.SwitchType.SoftSwitch.ToString)
        ' AcceptChanges marks the rows unchanged, so the table does not report them as pending
        ' inserts.
        switchTypeTable.AcceptChanges()
        Return switchTypeTable
    End Function

    ''' <summary>
    ''' Public entry that returns the type of one switch through DoGetSwitchType and passes any
    ''' exception on to the caller.
    ''' </summary>
    Public Function GetMySwitchType(ByVal switchGuid As Guid) As Int32
        Try
            Return DoGetSwitchType(switchGuid)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Resolves the switch GUID from "GUID", or from the SetMain record named by "SetMainGUID", and
    ''' writes the resolved GUID and its type back into the hash table.
    ''' </summary>
    Public Sub Do_GetMySwitchType(ByVal modState As Utilities.ModelState)

        Dim switchGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("GUID"))
        ' Comparing a Guid with Nothing tests for Guid.Empty; ObjectToGuid gives that value when
        ' the entry is absent or unusable.
        If switchGuid = Nothing Then
            'If the switchGuid is empty then attempt to get the switch guid from the set main guid
            Dim setmainGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modState.HashTable.Item("SetMainGUID"))
            If setmainGuid <> Nothing Then
                Dim dtoSetMainBasic As Unique.DTO.Table.SetMain.DTOBasic = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.SetMain.DTOBasic).Single(setmainGuid)
                switchGuid = dtoSetMainBasic.SwitchGUID.GetValueOrDefault
                modState.HashTable.Item("GUID") = switchGuid
            End If
        End If

        ' Type 0 means no switch could be resolved; 255 below means the lookup failed, with the
        ' exception stored on the ModelState instead of thrown.
        If switchGuid = Nothing Then
            modState.HashTable.Item("SwitchType") = 0
        Else
            Try
                modState.HashTable.Item("SwitchType") = DoGetSwitchType(switchGuid)
            Catch ex As Exception
                modState.Exception = ex
                modState.HashTable.Item("SwitchType") = 255
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Shared so it can be called without a DAO instance; an empty GUID returns 0 without querying.
    ''' </summary>
    Public Shared Function DoGetSwitchType(ByVal switchGuid As Guid) As Int32

        If switchGuid = Nothing Then Return 0

        Dim dao As New DAOHelper
        Dim cmd As DbCommand = GetGetMySwitchTypeCommand(dao, switchGuid)
        ' When no switch matches, ExecuteScalar returns Nothing and CInt gives 0, the same value
        ' as an empty GUID.
        Dim result As Int32 = CInt(dao.DB.ExecuteScalar(cmd))
        Return result
    End Function
    ''' <summary>
    ''' Selects only Switch_Type for one switch, with the GUID bound as a parameter.
    ''' </summary>
    Private Shared Function GetGetMySwitchTypeCommand(ByVal dao As DAOHelper, ByVal switchGuid As Guid) As DbCommand
        Dim sch As New Schema.Switch
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("SELECT " & sch.Fn(Schema.Switch.Fields.Switch_Type) & " FROM " & sch.TableName)
        builder.AddRawSQLText(" WHERE " & sch.Fn(Schema.Switch.Fields.GUID) & " = ")
        builder.AddSQLParameter(sch.Fn(Schema.Switch.Fields.GUID), switchGuid, DbType.Guid)
        Return builder.BuildDbCommand
    End Function

    ''' <summary>
    ''' Lists switches by the site GUID in "GUID" and, if present, by "SwitchType"; errors are
    ''' stored on the ModelState, not thrown.
    ''' </summary>
    Private Sub Do_ListBySwitchType(ByVal modState As Utilities.ModelState)
        Try
            Dim dao As New DAOHelper
            Dim cmd As DbCommand
            ' A missing "SwitchType" entry uses the default -1, which means no type filter.
            If modState.HashTable.Item("SwitchType") Is Nothing Then
                cmd = GetListBySwitchType(dao, modState.HashTable.Item("GUID"))
            Else
                cmd = GetListBySwitchType(dao, modState.HashTable.Item("GUID"), CInt(modState.HashTable.Item("SwitchType")))
            End If

            Dim ds As DataSet = dao.DB.ExecuteDataSet(cmd)
            modState.HashTable.Add("DataSet", ds)
        Catch ex As Exception
            modState.Exception = ex
        End Try
    End Sub
    ''' <summary>
    ''' Joins switches to their site associations; an empty site GUID and a type of -1 each drop
    ''' their condition, and with both dropped every associated switch is returned.
    ''' </summary>
    Private Function GetListBySwitchType(ByVal dao As DAOHelper, ByVal siteGuid As Object, Optional ByVal switchType As Int32 = -1) As DbCommand
        Dim switchAssoc As New Schema.SwitchSiteAssociation
        Dim switchSchema As New Schema.Switch
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("select " & switchSchema.TableName & ".* from " & switchSchema.TableName & " inner join ")
        builder.AddRawSQLText(switchAssoc.TableName & " on " & switchAssoc.Fn(Schema.SwitchSiteAssociation.Fields.SwitchGUID, True))
        builder.AddRawSQLText(" = " & switchSchema.Fn(Schema.Switch.Fields.GUID, True))
        ' Casting the object parameter to Guid turns a Nothing entry into Guid.Empty, which counts
        ' as no site filter.
        If CType(siteGuid, Guid) <> Nothing OrElse switchType <> -1 Then
            builder.AddRawSQLText(" where ")
        End If
        Dim addedAnd As Boolean
        If CType(siteGuid, Guid) <> Nothing Then
            addedAnd = True
            builder.AddRawSQLText(switchAssoc.Fn(Schema.SwitchSiteAssociation.Fields.SiteGUID, True) & " = ")
            builder.AddSQLParameter(switchAssoc.Fn(Schema.SwitchSiteAssociation.Fields.SiteGUID), siteGuid, DbType.Guid)
        End If

        ' AND is added only after a site condition, so a type-only filter does not start with a
        ' stray AND.
        If switchType <> -1 Then
            If addedAnd Then
                builder.AddRawSQLText(" AND ")
            End If
            builder.AddRawSQLText(switchSchema.Fn(Schema.Switch.Fields.Switch_Type, True) & " = ")
            builder.AddSQLParameter(switchSchema.Fn(Schema.Switch.Fields.Switch_Type), switchType, DbType.Int32)
        End If
        Return builder.BuildDbCommand
    End Function
    ''' <summary>
    ''' Shared handler that stores the association lookup for "SwitchGUID" under "Site_GUID" and
    ''' records any failure on the ModelState.
    ''' </summary>
    Public Shared Sub Do_GetAssociatedSiteGuid(ByVal modState As Utilities.ModelState)
        Dim dao As New DAOHelper
        Dim switchGuid As Guid = modState.HashTable.Item("SwitchGUID")
        Try
            Dim cmd As DbCommand = GetAssociatedSiteGuid(dao, switchGuid)
            ' ExecuteScalar returns the first column of the first matching association row, or
            ' Nothing when the switch has no association.
            Dim result As Object = dao.DB.ExecuteScalar(cmd)
            modState.HashTable.Add("Site_GUID", result)
        Catch ex As Exception
            modState.Exception = ex
        End Try
    End Sub
    ''' <summary>
    ''' Selects all association rows for the switch, with the GUID bound as a parameter.
    ''' </summary>
    Private Shared Function GetAssociatedSiteGuid(ByVal dao As DAOHelper, ByVal switchGuid As Guid) As DbCommand

        Dim assoc As New Schema.SwitchSiteAssociation
        Dim switchSch As New Schema.Switch
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("SELECT * FROM " & assoc.TableName & " WHERE ")
        builder.AddRawSQLText(assoc.Fn(Schema.SwitchSiteAssociation.Fields.SwitchGUID) & " = ")
        builder.AddSQLParameter(assoc.Fn(Schema.SwitchSiteAssociation.Fields.SwitchGUID) & "", switchGuid, System.Data.DbType.Guid)

        Return builder.BuildDbCommand
    End Function
    ''' <summary>
    ''' Gets the user's site tree from the Site DAO, then adds the switch-by-site rows for those
    ''' sites to the same DataSet.
    ''' </summary>
    Private Sub Do_GetSwitchAndSite(ByVal modState As Utilities.ModelState)
        Dim siteDao As New Site
        Dim tempModState As New Utilities.ModelState("Site.LIST")
        siteDao.ProcessRequest(tempModState, m_UserPrivs)
        Dim resultds As DataSet = tempModState.HashTable.Item("SiteTree_Dataset")
        Dim dao As New DAOHelper
        Dim cmd As DbCommand = GetSwitchAndSiteCommand(dao, resultds.Tables(0))
        ' ExecuteDataSet names its result table "Table", so after Merge it is renamed to match the
        ' view it came from.
        resultds.Merge(dao.DB.ExecuteDataSet(cmd))
        resultds.Tables.Item("Table").TableName = "SwitchListBySite"
        modState.HashTable.Add("DataSet", resultds)

    End Sub
    ''' <summary>
    ''' Builds a query on the SwitchListBySite view with one numbered site parameter per site,
    ''' joined by OR; with no sites there is no WHERE clause and every row is returned.
    ''' </summary>
    Private Function GetSwitchAndSiteCommand(ByVal dao As DAOHelper, ByVal siteTable As DataTable) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        builder.AddRawSQLText("select SwitchListBySite.* from SwitchListBySite")
        If siteTable.Rows.Count > 0 _
                Then
            builder.AddRawSQLText(" where ")
            For i As Int32 = 0 To siteTable.Rows.Count - 1
                builder.AddRawSQLText((Schema.View.ViewSiteAssociation.AdditionalFields.SiteGuid).ToString() & "=")
                ' Parameters get the row index as a suffix (SiteGuid0, SiteGuid1, …) so each name
                ' is unique within the command.
                builder.AddSQLParameter((Schema.View.ViewSiteAssociation.AdditionalFields.SiteGuid).ToString() & i.ToString,
                            siteTable.Rows(i).Item((Schema.Site.Fields.GUID.ToString)), DbType.Guid)
                If i <> siteTable.Rows.Count - 1 _
                            Then builder.AddRawSQLText(" OR ")
            Next
        End If
        Return builder.BuildDbCommand
    End Function

    'SIGTRAN3030 - Get All the switches from the switch table
    Public Function GetAllSwitches() As DataSet
        ' Reads every switch row without privilege or site filtering.
        Dim dao As New DAOHelper
        Dim cmd As DbCommand = GetAllSwitchesCommand(dao)
        Dim result As New DataSet
        result = dao.DB.ExecuteDataSet(cmd)
        Return result
    End Function
    Private Function GetAllSwitchesCommand(ByVal dao As DAOHelper) As DbCommand
        Dim sch As New Schema.Switch
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("SELECT * FROM " & sch.TableName)
        Return builder.BuildDbCommand
    End Function

    ''' <summary>
    ''' Returns the request return values for one request, or for all requests when the GUID is
    ''' omitted or empty.
    ''' </summary>
    Public Function GetSwitchRequestReturnValue(Optional ByVal requestGuid As Guid = Nothing) As DataSet
        Dim dao As New DAOHelper
        Dim cmd As DbCommand = GetSwitchRequestReturnValueCommand(dao, requestGuid)
        Dim result As New DataSet
        result = dao.DB.ExecuteDataSet(cmd)
        Return result
    End Function
    Private Function GetSwitchRequestReturnValueCommand(ByVal dao As DAOHelper, ByVal requestGuid As Guid) _
         As DbCommand
        Dim sch As New Schema.SwitchRequestReturnValue
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)
        builder.AddRawSQLText("SELECT * FROM " & sch.TableName)
        ' Nothing converts to Guid.Empty here, so the default argument leaves out the WHERE
        ' clause.
        If requestGuid <> Nothing Then
            builder.AddRawSQLText(" where ")
            builder.AddSQLExpression(sch.Fn(Schema.SwitchRequestReturnValue.Fields.RequestGUID), "=", requestGuid, DbType.Guid)
        End If
        Return builder.BuildDbCommand
    End Function
End Class
