' Switch scripts are read and maintained through SQL built with DAOHelper command builders, and
' results go back to callers through entries in the ModelState hashtable. ManageCustomActionKey
' sends each action key to a private Do_ handler. Each handler reads inputs such as "Table_Name",
' "SwitchType", "RowState" or "ScriptGUID" from the hashtable and adds entries such as "DataSet",
' "DataTable", "ScriptRunList" or "ScriptGUID". Public helpers find the public scripts for a
' table, switch type and row state, load their parameters, and mark the matching columns of a
' display table. Import writes the incoming tables in a fixed order inside one transaction, and
' the SwitchScriptMain rows are kept in a field so the parameter step can reconcile them script by
' script. Export and empty-import requests build one combined DataSet by calling sibling DAOs one
' after another and copying their first tables into it.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.SetType
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Data access class for switch scripts, script-to-table associations, script parameters, and the
''' import and export of script sets. It relies on DAOBase for the generic list, select and insert
''' actions.
''' </summary>
Public Class SwitchScript
    Inherits DAOBase

    ''' <summary>
    ''' Holds the imported SwitchScriptMain table for the current Do_Import run. UpdateTable needs
    ''' it when it reaches SwitchScriptParameter, so GetTableNamesOrder must list SwitchScriptMain
    ''' before SwitchScriptParameter, or this field is Nothing or stale at that point.
    ''' </summary>
    Private m_scriptMainDt As DataTable

    ''' <summary>
    ''' Leaves m_UserPrivs as the base class sets it. Handlers that build displays or call sibling
    ''' DAOs pass that value on as it is.
    ''' </summary>
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' The privileges stored here are later passed to BuildDisplayDataByUserPrivileges and to every
    ''' sibling ProcessRequest call.
    ''' </summary>
    Public Sub New(privileges As Common.Privileges)
        ' GetSettings must be Shared because it runs as an argument to MyBase.New, before any
        ' instance member can be used.
        MyBase.New(GetSettings())
        m_UserPrivs = privileges
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        ' The IncludeSiteAssociation option and the action and display keys below configure the
        ' generic DAOBase behaviour for this entity.
        Dim settingsParam As DAOBaseHelper = New DAOBaseHelper("SwitchScript", DAOBaseHelper.Options.IncludeSiteAssociation)
        settingsParam.SourceSchema = New Schema.SwitchScriptMain()
        settingsParam.Actions.ListKey = "SwitchScript.LIST"
        settingsParam.Actions.InsertBeginKey = "SwitchScript.INSERT.BEGIN"
        settingsParam.Actions.UpdateKey = "SwitchScript.UPDATE"
        settingsParam.Displays.InsertUpdate = "SwitchScriptMain.InsertUpdate"
        settingsParam.Displays.List = "SwitchScriptMain.List"
        Return settingsParam
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        ' Keys matched here are handled by this class. Any other key falls through to the base
        ' implementation, so a new custom action needs a Case here.
        Select Case p_modelState.ActionKey
            Case "SwitchScript.LIST.SwitchType"
                Do_SwitchTypeList(p_modelState)
            Case "SwitchScript.ScriptAssoc.UPDATE"
                Do_ScriptAssocUpdate(p_modelState)
            Case "SwitchScript.LIST"
                Do_ScriptList(p_modelState)
            Case "SwitchScript.LIST.GETPARAMETERS"
                Do_GetScriptParameters(p_modelState)
            Case "SwitchScript.LIST.GETSCRIPTLIST"
                Do_GetScriptList(p_modelState)
            Case "SwitchScript.LIST.CHECKWORKCENTER"
            Case "SwitchScript.LIST.GETSCRIPTGUID"
                Do_GetSwitchScriptGUID(p_modelState)
            Case "SwitchScript.LIST.GetListForExport"
                Do_GetScriptsForExport(p_modelState)
            Case "SwitchScript.UPDATE.ImportScripts"
                Do_Import(p_modelState)
            Case "SwitchScript.INSERT.BEGIN.GetEmptyDatasetForImport"
                Do_GetEmptyDataSetForImport(p_modelState)
            Case "SwitchScript.SELECT"
                MyBase.DoSelect(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Returns every column of every parameter row for one script, in the order the database gives
    ''' them. The result goes under "DataSet", and Hashtable.Add throws if that key is already
    ''' present.
    ''' </summary>
    Private Sub Do_GetScriptParameters(modState As Utilities.ModelState)
        Dim daoHelper As New DAOHelper()
        Dim scriptParameterRow As Schema.SwitchScriptParameter = New Schema.SwitchScriptParameter()
        Dim resultsDSn As DataSet = New DataSet()
        ' The entry is converted through ToString, so it may hold either a Guid or its string
        ' form. A value that does not parse as a GUID throws FormatException.
        Dim scriptGuid As Guid = New Guid(modState.HashTable("ScriptGUID").ToString())
        Dim rowState As Integer = CInt(modState.HashTable("RowState"))

        ' The adapter's Fill opens the connection if it is closed and closes it again afterwards,
        ' so the connection is never opened explicitly here.
        Dim daParam As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        Dim OrclConn As DbConnection = daoHelper.DB.CreateConnection()
        Dim sqlTextParam As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        sqlTextParam.AddRawSQLText("SELECT * ")
        sqlTextParam.AddRawSQLText(" FROM " & scriptParameterRow.TableName)
        sqlTextParam.AddRawSQLText(" WHERE ")
        sqlTextParam.AddSQLExpression(scriptParameterRow.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID), "=", scriptGuid, DbType.Guid)

        daParam.SelectCommand = sqlTextParam.BuildDbCommand()
        daParam.SelectCommand.Connection = OrclConn
        daParam.Fill(resultsDSn)

        modState.HashTable.Add("DataSet", resultsDSn)
    End Sub

    ''' <summary>
    ''' Lists only the GUID and Script_Name of scripts flagged IsPublic. There is no table or
    ''' switch-type filter, and the result goes under "DataSet".
    ''' </summary>
    Private Sub Do_ScriptList(modState As Utilities.ModelState)

        Dim daoHelperParam As New DAOHelper()
        Dim swScriptRowParam As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()

        Dim resultsDSp As DataSet = New DataSet()
        Dim daParam As DbDataAdapter = daoHelperParam.GetAdapterWithCommandBuilder()
        Dim OrclConn As DbConnection = daoHelperParam.DB.CreateConnection()
        Dim sqlTextHelperParam As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelperParam)


        sqlTextHelperParam.AddRawSQLText("SELECT " & swScriptRowParam.Fn(Schema.SwitchScriptMain.Fields.GUID) & ",")
        sqlTextHelperParam.AddRawSQLText(swScriptRowParam.Fn(Schema.SwitchScriptMain.Fields.Script_Name))

        sqlTextHelperParam.AddRawSQLText(" FROM " & swScriptRowParam.TableName)

        sqlTextHelperParam.AddRawSQLText(" WHERE ")
        sqlTextHelperParam.AddSQLExpression(swScriptRowParam.Fn(Schema.SwitchScriptMain.Fields.IsPublic), "=", True, DbType.Boolean)
        daParam.SelectCommand = sqlTextHelperParam.BuildDbCommand()
        daParam.SelectCommand.Connection = OrclConn
        daParam.Fill(resultsDSp)

        modState.HashTable.Add("DataSet", resultsDSp)
    End Sub

    ''' <summary>
    ''' Builds the "SwitchScriptAssoc.List" display filtered by switch type and the caller's
    ''' privileges. Assigning through the indexer replaces any existing "DataSet" entry instead of
    ''' throwing.
    ''' </summary>
    Private Sub Do_SwitchTypeList(p_modelState As Utilities.ModelState)

        Dim displayHelper As DisplayBuilderHelper = New DisplayBuilderHelper()
        ' CByte accepts only 0 to 255, so a larger switch type value overflows here.
        Dim switchTypeID As Byte = CByte(p_modelState.HashTable("SwitchType"))
        Dim searchItem As Utilities.Search.Item = New Utilities.Search.Item(Schema.SwitchScriptMain.Fields.SwitchType.ToString(), "=", switchTypeID, DbType.Byte, "")

        Dim dsDisplay As DataSet = displayHelper.BuildDisplayDataByUserPrivileges("SwitchScriptAssoc.List", m_UserPrivs, searchItem)
        p_modelState.HashTable("DataSet") = dsDisplay
    End Sub

    ''' <summary>
    ''' Applies each row of the incoming "DataTable" as its own command, one row at a time with no
    ''' shared transaction. If a row fails, the rows before it stay applied.
    ''' </summary>
    Private Sub Do_ScriptAssocUpdate(p_modelState As Utilities.ModelState)
        Dim ds As DataSet = New DataSet()
        Dim scriptRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim assignmentRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()
        Dim scriptAssignmentRow As Schema.View.SwitchScriptAssociation = New Schema.View.SwitchScriptAssociation()
        Dim dtChecked As DataTable = New DataTable()

        dtChecked = CType(p_modelState.HashTable("DataTable"), DataTable)
        For Each dr As DataRow In dtChecked.Rows
            ' The order of these tests decides the action. A row with no association GUID is
            ' always inserted, even if IsAssigned is False. For example, ScriptAssocGUID null
            ' leads to Assign. A GUID with IsAssigned False leads to UnAssign. A GUID with
            ' IsAssigned True leads to ReAssign.
            If dr(scriptAssignmentRow.Fn(Schema.View.SwitchScriptAssociation.Fields.ScriptAssocGUID)) Is DBNull.Value Then
                Assign(dr)
            ElseIf CBool(dr(scriptAssignmentRow.Fn(Schema.View.SwitchScriptAssociation.Fields.IsAssigned))) = False Then
                UnAssign(dr)
            Else
                ReAssign(dr)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the privileges before delegating, so callers in the same assembly can get the script
    ''' list without going through ProcessRequest.
    ''' </summary>
    Friend Sub Do_GetScriptList(modState As Utilities.ModelState, userPrivileges As Common.Privileges)
        m_UserPrivs = userPrivileges
        Do_GetScriptList(modState)
    End Sub

    ''' <summary>
    ''' Finds the scripts to run for a table, switch type and row state, then adds the script GUID
    ''' list under "ScriptRunList" and their parameters under "DataTable". Both use Add, so the keys
    ''' must not already exist.
    ''' </summary>
    Private Sub Do_GetScriptList(p_modelState As Utilities.ModelState)
        Dim scriptAssociationRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()
        Dim scriptRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim scriptparameterRow As Schema.SwitchScriptParameter = New Schema.SwitchScriptParameter()
        Dim switchRow As Schema.Switch = New Schema.Switch()
        Dim scriptRunList As New List(Of Guid)
        Dim parameterTable As DataTable
        ' The switch GUID is looked up under the key returned by Switch.Fn for its GUID field. The
        ' value must be a boxed Guid, because a string here fails the cast.
        Dim switchGuid As Guid = CType(p_modelState.HashTable(switchRow.Fn(Schema.Switch.Fields.GUID)), Guid)

        Dim tableName As String = CType(p_modelState.HashTable("Table_Name"), String)
        Dim rowState As SwitchScriptTableAssoc.DataRowState = CType(p_modelState.HashTable("RowState"), SwitchScriptTableAssoc.DataRowState)
        Dim switchType As DTO.Table.Switch.SwitchType
        ' A caller that already knows the switch type saves the database lookup that GetSwitchType
        ' would do.
        If p_modelState.HashTable.Contains("SwitchType") Then
            switchType = CType(p_modelState.HashTable("SwitchType"), DTO.Table.Switch.SwitchType)
        Else
            switchType = GetSwitchType(switchGuid)
        End If

        ' GetScriptsToRun throws UniqueException when nothing matches, so nothing is added to the
        ' hashtable in that case.
        scriptRunList = GetScriptsToRun(tableName, switchType, rowState)
        p_modelState.HashTable.Add("ScriptRunList", scriptRunList)
        parameterTable = GetSwitchScriptParameterFieldsAndNames(scriptRunList)
        p_modelState.HashTable.Add("DataTable", parameterTable)
    End Sub

    ''' <summary>
    ''' Rewrites an existing association from the view row. The value returned by ExecuteScalar is
    ''' converted but not used.
    ''' </summary>
    Private Overloads Sub ReAssign(dr As DataRow)
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim reAssignCommand As DbCommand = createUpdateCommand(daoHelper, dr)
        Dim result As Integer = CInt(daoHelper.DB.ExecuteScalar(reAssignCommand))

    End Sub

    ''' <summary>
    ''' Changes only the parent script and exec order of the assignment found by
    ''' its GUID. The table key value is left as it is.
    ''' </summary>
    Private Overloads Function createUpdateCommand(daoHelper As DAOHelper, dr As DataRow) As DbCommand
        ' Three view columns feed the UPDATE. GUID becomes the new ScriptGUID, ExecOrder is
        ' copied, and ScriptAssocGUID picks the row to change.
        Dim sqlHelper As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim assignmentRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()
        Dim accessibleScripList As Schema.View.SwitchScriptAssociation = New Schema.View.SwitchScriptAssociation()

        ' Only the table name is bracketed here. The column names come from Fn exactly as that
        ' method returns them.
        sqlHelper.AddRawSQLText("UPDATE [" & assignmentRow.TableName & "] SET ")
        sqlHelper.AddRawSQLText(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID).ToString() & " = ")
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.GUID)), DbType.Guid)
        sqlHelper.AddRawSQLText(" ," & assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ExecOrder).ToString() & " = ")
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ExecOrder), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.ExecOrder)), DbType.Byte)
        sqlHelper.AddRawSQLText(" WHERE " & assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.GUID) & " = ")
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.GUID), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.ScriptAssocGUID)), DbType.Guid)

        Return sqlHelper.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Inserts a new association for the view row through the command built by
    ''' createAssignmentCommand.
    ''' </summary>
    Private Overloads Sub Assign(dr As DataRow)
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim assignCommand As DbCommand = createAssignmentCommand(daoHelper, dr)
        Dim result As Integer = CInt(daoHelper.DB.ExecuteScalar(assignCommand))

    End Sub

    Private Overloads Function createAssignmentCommand(daoHelper As DAOHelper, dr As DataRow) As DbCommand
        ' The same builder is used twice: first to confirm the script exists, then, after Reset,
        ' to build the INSERT.
        Dim sqlHelper As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim accessibleScripList As Schema.View.SwitchScriptAssociation = New Schema.View.SwitchScriptAssociation()
        Dim assignmentRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()
        Dim scriptRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim tmpDs As DataSet
        Dim tmpScriptGuid As Guid
        Dim tmpScriptFname As String


        sqlHelper.AddRawSQLText(" SELECT * FROM " & scriptRow.TableName)
        sqlHelper.AddRawSQLText(" WHERE " & scriptRow.Fn(Schema.SwitchScriptMain.Fields.GUID, True))
        sqlHelper.AddRawSQLText(" = ")
        sqlHelper.AddSQLParameter(scriptRow.Fn(Schema.SwitchScriptMain.Fields.GUID), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.GUID)), DbType.Guid)
        tmpDs = daoHelper.DB.ExecuteDataSet(sqlHelper.BuildDbCommand())
        ' Anything other than exactly one matching script, whether none or duplicates, throws.
        ' That stops Do_ScriptAssocUpdate at this row.
        If tmpDs.Tables(0).Rows.Count <> 1 Then Throw New Exception("Can't find Script entry")
        tmpScriptGuid = CType(tmpDs.Tables(0).Rows(0)(scriptRow.Fn(Schema.SwitchScriptMain.Fields.GUID)), Guid)
        tmpScriptFname = tmpDs.Tables(0).Rows(0)(scriptRow.Fn(Schema.SwitchScriptMain.Fields.Script_Name)).ToString()
        ' Reset clears the SELECT so the INSERT text starts from an empty builder.
        sqlHelper.Reset()

        ' The VALUES list has no column names, so the association table's columns must be, in
        ' order, GUID, ScriptGUID, ExecOrder and TableKeyValue.
        sqlHelper.AddRawSQLText("INSERT INTO " & assignmentRow.TableName & " VALUES (")
        ' Every assignment gets a new association GUID, so inserting the same script and key twice
        ' creates two rows.
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.GUID), Guid.NewGuid(), DbType.Guid)
        sqlHelper.AddRawSQLText(",")
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID), tmpScriptGuid, DbType.Guid)
        sqlHelper.AddRawSQLText(",")
        ' The exec order comes from the caller's row (the script row has none).
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ExecOrder), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.ExecOrder)), DbType.Byte)
        sqlHelper.AddRawSQLText(",")
        ' The view's KeyValue column becomes the association's TableKeyValue and must hold a GUID.
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.TableKeyValue), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.KeyValue)), DbType.Guid)
        sqlHelper.AddRawSQLText(")")
        Return sqlHelper.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Deletes the association row identified by the view row's ScriptAssocGUID.
    ''' </summary>
    Private Overloads Sub UnAssign(dr As DataRow)
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim unAssignCommand As DbCommand = deleteAssignmentCommand(daoHelper, dr)
        Dim result = CInt(daoHelper.DB.ExecuteScalar(unAssignCommand))

    End Sub

    ''' <summary>
    ''' Only the association row is removed. The script itself in SwitchScriptMain is not touched.
    ''' </summary>
    Private Overloads Function deleteAssignmentCommand(daohelper As DAOHelper, dr As DataRow) As DbCommand
        Dim sqlHelper As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daohelper)
        Dim accessibleScripList As Schema.View.SwitchScriptAssociation = New Schema.View.SwitchScriptAssociation()
        Dim assignmentRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()

        sqlHelper.AddRawSQLText("DELETE FROM " & assignmentRow.TableName)
        sqlHelper.AddRawSQLText(" WHERE " & assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.GUID))
        sqlHelper.AddRawSQLText(" = ")
        sqlHelper.AddSQLParameter(assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.GUID), dr(accessibleScripList.Fn(Schema.View.SwitchScriptAssociation.Fields.ScriptAssocGUID)), DbType.Guid)

        Return sqlHelper.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Returns True when at least one association points to a script with this name. The count goes
    ''' through CBool, so 0 gives False and 2 gives True.
    ''' </summary>
    Private Function checkAssigned(ScriptName As String) As Boolean
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim retValue As Boolean
        Dim checkAssignmentCommand As DbCommand = getCheckAssignedCommand(daoHelper, ScriptName)
        retValue = CBool(daoHelper.DB.ExecuteScalar(checkAssignmentCommand))

        Return retValue
    End Function

    ''' <summary>
    ''' Joins scripts to their associations on the script GUID and counts the rows whose script name
    ''' matches the given name.
    ''' </summary>
    Private Overloads Function getCheckAssignedCommand(daohelper As DAOHelper, ScriptName As String) As DbCommand
        Dim sqlHelper As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daohelper)
        Dim scriptRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim assignmentRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()

        sqlHelper.AddRawSQLText(" SELECT Count(*) FROM " & scriptRow.TableName)
        sqlHelper.AddRawSQLText(" JOIN " & assignmentRow.TableName & " ON " & scriptRow.Fn(Schema.SwitchScriptMain.Fields.GUID, True))
        sqlHelper.AddRawSQLText(" = " & assignmentRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID, True))
        sqlHelper.AddRawSQLText(" WHERE " & scriptRow.Fn(Schema.SwitchScriptMain.Fields.Script_Name, True))
        sqlHelper.AddRawSQLText(" = ")
        sqlHelper.AddSQLParameter(scriptRow.Fn(Schema.SwitchScriptMain.Fields.Script_Name), ScriptName, DbType.String)

        Return sqlHelper.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Always looks the switch type up in the database, then adds "ScriptRunList" and the parameter
    ''' "DataTable" to the model state. GetScriptsToRun throws when no script matches.
    ''' </summary>
    Public Sub GetScriptsAndScriptVariables(ByVal modelState As Utilities.ModelState, ByVal switchGUID As Guid, ByVal rowState As SwitchScriptTableAssoc.DataRowState)
        Dim scriptRunList As List(Of Guid)
        Dim switchType As Unique.DTO.Table.Switch.SwitchType = GetSwitchType(switchGUID)
        Dim tableName As String = modelState.HashTable("Table_Name").ToString()
        Dim scriptParameterTable As DataTable = Nothing
        scriptRunList = GetScriptsToRun(tableName, switchType, rowState)

        If scriptRunList.Count > 0 Then
            scriptParameterTable = GetSwitchScriptParameterFieldsAndNames(scriptRunList)
        End If
        modelState.HashTable.Add("ScriptRunList", scriptRunList)
        modelState.HashTable.Add("DataTable", scriptParameterTable)
    End Sub

    ''' <summary>
    ''' Marks script parameters on the first table of an existing display and records the script
    ''' list. A display with no tables is rejected before any query runs.
    ''' </summary>
    Public Sub AddSwitchInfoToDisplay(dsDisplay As DataSet, modelState As Utilities.ModelState, switchGUID As Guid, rowState As SwitchScriptTableAssoc.DataRowState)
        If dsDisplay.Tables.Count = 0 Then Throw New Exception(My.Resources.DisplayMustHaveTable)
        Dim scriptRunList As List(Of Guid)
        Dim switchType As Unique.DTO.Table.Switch.SwitchType = GetSwitchType(switchGUID)
        Dim tableName As String = modelState.HashTable("Table_Name").ToString()
        scriptRunList = GetScriptsToRun(tableName, switchType, rowState)
        If scriptRunList.Count > 0 Then
            ' This may add "ScriptParameterList" to the model state. "ScriptRunList" is added
            ' afterwards in every case that reaches this point.
            AddRequiredFieldsAndParameterNamesToDisplay(dsDisplay, scriptRunList, modelState)
        End If
        modelState.HashTable.Add("ScriptRunList", scriptRunList)

    End Sub

    ''' <summary>
    ''' Reads Switch_Type for one switch through ExecuteScalar. If no row matches, ExecuteScalar
    ''' returns Nothing and CByte turns that into 0, which is then cast to the enum.
    ''' </summary>
    Public Function GetSwitchType(ByVal switchGUID As Guid) As Unique.DTO.Table.Switch.SwitchType
        Dim sqlHelper As DAOHelper = New DAOHelper()
        Dim switchType As Byte
        Dim switchTypeRow As Schema.Switch = New Schema.Switch()
        Dim resultsSwitch As DataSet = New DataSet()
        Dim oracConn As DbConnection = sqlHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sqlHelper)

        sqlText.AddRawSQLText("SELECT " & switchTypeRow.Fn(Schema.Switch.Fields.Switch_Type))
        sqlText.AddRawSQLText(" FROM " & switchTypeRow.TableName)
        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddSQLExpression(switchTypeRow.Fn(Schema.Switch.Fields.GUID), "=", switchGUID, DbType.Guid)

        ' A type value stored above 255, or a DBNull, fails in CByte.
        switchType = CByte(sqlHelper.DB.ExecuteScalar(sqlText.BuildDbCommand()))

        Return CType(switchType, DTO.Table.Switch.SwitchType)

    End Function

    ''' <summary>
    ''' Finds one script for a table, category, row state and switch type. It returns a DataSet
    ''' holding that script's "SwitchScriptMain" and "SwitchScriptParameter" tables, or Nothing when
    ''' no script matches even without a category.
    ''' </summary>
    Public Function GetScriptsAndParameters(cairsTable As String, relatedTableName As String, relatedFieldName As String, switchGuid As Guid, rowState As SwitchScriptTableAssoc.DataRowState, scriptType As CategoryType) As DataSet
        Dim displayHelper As DisplayBuilderHelper = New DisplayBuilderHelper()
        Dim tmpGroup As Utilities.Search.Group = New Utilities.Search.Group(0)
        tmpGroup.Items.Add(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.ScriptTable.ToString(), "=", cairsTable, DbType.String))
        Dim scriptTypeItem As Utilities.Search.Item = New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.SetCategory.ToString(), "=", scriptType, DbType.Byte)
        tmpGroup.Items.Add(scriptTypeItem)

        tmpGroup.Items.Add(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.RowState.ToString(), "=", rowState, DbType.Byte))
        ' Deleted and Modified lookups also have to match the related table and field. For
        ' example, a Modified row on related field X only finds scripts whose RelatedCAIRSField is
        ' X.
        If rowState = Schema.SwitchScriptTableAssoc.DataRowState.Deleted OrElse rowState = Schema.SwitchScriptTableAssoc.DataRowState.Modified Then
            tmpGroup.Items.Add(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.RelatedCAIRSTable.ToString(), "=", relatedTableName, DbType.String))
            tmpGroup.Items.Add(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.RelatedCAIRSField.ToString(), "=", relatedFieldName, DbType.String))
        End If
        Dim switchType As Unique.DTO.Table.Switch.SwitchType = GetSwitchType(switchGuid)
        tmpGroup.Items.Add(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.SwitchType.ToString(), "=", switchType, DbType.Byte))
        ' For Added rows, scripts flagged AddAtEnd are left out of this lookup.
        If rowState = Schema.SwitchScriptTableAssoc.DataRowState.Added Then
            tmpGroup.Items.Add(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.AddAtEnd.ToString(), "=", False, DbType.Boolean))
        End If

        Dim dsScriptRecords As DataSet = displayHelper.BuildDisplayDataByUserPrivileges("SwitchScriptLookup.List", m_UserPrivs, tmpGroup)
        Dim resultDS As DataSet = New DataSet()


        ' When the category search finds rows, only the first row's script is used.
        If dsScriptRecords.Tables(0).Rows.Count > 0 Then
            ' Copy is needed because a DataTable that already belongs to one DataSet cannot be
            ' added to another.
            resultDS.Tables.Add(GetScriptMainTable(CType(dsScriptRecords.Tables(0).Rows(0)(Schema.View.SwitchScriptLookup.Fields.GUID.ToString()), Guid)).Copy())
            resultDS.Tables.Add(GetScriptParameters(CType(dsScriptRecords.Tables(0).Rows(0)(Schema.View.SwitchScriptLookup.Fields.GUID.ToString()), Guid)).Copy())
        Else
            ' The category item is removed by reference and replaced with SetCategory IS NULL, so
            ' the retry looks for scripts that have no category.
            tmpGroup.Items.Remove(scriptTypeItem)
            tmpGroup.AddItemToSearch(New Utilities.Search.Item(Schema.View.SwitchScriptLookup.Fields.SetCategory.ToString(), " IS ", DBNull.Value, DbType.Byte))
            dsScriptRecords = displayHelper.BuildDisplayDataByUserPrivileges("SwitchScriptLookup.List", m_UserPrivs, tmpGroup)
            If dsScriptRecords.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In dsScriptRecords.Tables(0).Rows
                    ' Only the first row with a null category is taken. If no row has one,
                    ' resultDS is returned empty instead of Nothing.
                    If dr(Schema.View.SwitchScriptLookup.Fields.SetCategory.ToString()) Is DBNull.Value Then
                        resultDS.Tables.Add(GetScriptMainTable(CType(dr(Schema.View.SwitchScriptLookup.Fields.GUID.ToString()), Guid)).Copy())
                        resultDS.Tables.Add(GetScriptParameters(CType(dr(Schema.View.SwitchScriptLookup.Fields.GUID.ToString()), Guid)).Copy())
                        Exit For
                    End If
                Next

            Else
                ' Nothing is returned only when the fallback search finds no rows at all, so
                ' callers must check for Nothing before using the result.
                Return Nothing
            End If
        End If

        Return resultDS
    End Function

    ''' <summary>
    ''' Loads the GUID, name, related table and switch type of one script from the hard-coded
    ''' SwitchScriptMain table. The result table is renamed so consumers can find it by that name.
    ''' </summary>
    Private Function GetScriptMainTable(scriptGuid As Guid) As DataTable
        Dim sqlHelper As DAOHelper = New DAOHelper()

        Dim OrclConn As DbConnection = sqlHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sqlHelper)

        sqlText.AddRawSQLText("SELECT [" & Schema.SwitchScriptMain.Fields.GUID.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptMain.Fields.Script_Name.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptMain.Fields.SwitchType.ToString() & "]")

        sqlText.AddRawSQLText(" FROM SwitchScriptMain WHERE ")
        sqlText.AddSQLExpression(Schema.SwitchScriptMain.Fields.GUID.ToString(), "=", scriptGuid, DbType.Guid)
        Dim returnDs As DataSet = sqlHelper.DB.ExecuteDataSet(sqlText.BuildDbCommand())
        Dim returnDt As DataTable = returnDs.Tables(0)

        returnDt.TableName = "SwitchScriptMain"
        Return returnDt
    End Function

    ''' <summary>
    ''' Parameters are returned in SortPosition order, which is the order the script
    ''' expects them.
    ''' </summary>
    Private Function GetScriptParameters(scriptGuid As Guid) As DataTable
        ' Loads one script's parameter definitions, including the by-reference and optional flags,
        ' into a table named "SwitchScriptParameter".
        Dim sqlHelper As DAOHelper = New DAOHelper()


        Dim OrclConn As DbConnection = sqlHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sqlHelper)

        sqlText.AddRawSQLText("SELECT [" & Schema.SwitchScriptParameter.Fields.Parameter_Name.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptParameter.Fields.Data_Type.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptParameter.Fields.DefaultValue.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString() & "], [")
        sqlText.AddRawSQLText(Schema.SwitchScriptParameter.Fields.IsByRef.ToString() & "],")
        sqlText.AddRawSQLText(Schema.SwitchScriptParameter.Fields.IsOptional.ToString())


        sqlText.AddRawSQLText(" FROM SwitchScriptParameter WHERE ")
        sqlText.AddSQLExpression(Schema.SwitchScriptParameter.Fields.ScriptGUID.ToString(), "=", scriptGuid, DbType.Guid)
        ' Sorting by SortPosition gives the parameter order; within one script, equal positions
        ' come back in no fixed order.
        sqlText.AddRawSQLText(" ORDER BY " & Schema.SwitchScriptParameter.Fields.SortPosition.ToString())

        Dim returnDs As DataSet = sqlHelper.DB.ExecuteDataSet(sqlText.BuildDbCommand())
        Dim returnDt As DataTable = returnDs.Tables(0)

        returnDt.TableName = "SwitchScriptParameter"
        Return returnDt
    End Function


    Private Sub Do_CheckWorkCenter(modState As Utilities.ModelState)
    End Sub

    ''' <summary>
    ''' Returns the GUID of the work-order to work-center association for a work center. If several
    ''' match, ExecuteScalar gives only the first row's value.
    ''' </summary>
    Private Function GetWorkCenterGUID(wcGUId As Guid) As Guid

        Dim sqlHelper As DAOHelper = New DAOHelper()
        Dim workOrderWCRow As Schema.WorkOrderWorkCenterAssoc = New Schema.WorkOrderWorkCenterAssoc()
        Dim workOrderWCGuid As Guid
        Dim OrclConn As DbConnection = sqlHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sqlHelper)

        sqlText.AddRawSQLText("SELECT " & workOrderWCRow.Fn(Schema.WorkOrderWorkCenterAssoc.Fields.GUID).ToString())
        sqlText.AddRawSQLText(" FROM " & workOrderWCRow.TableName)
        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddSQLExpression(workOrderWCRow.Fn(Schema.WorkOrderWorkCenterAssoc.Fields.WorkCenterGuid), "=", wcGUId, DbType.Guid)
        workOrderWCGuid = CType(sqlHelper.DB.ExecuteScalar(sqlText.BuildDbCommand()), Guid)
        Return workOrderWCGuid
    End Function

    ''' <summary>
    ''' Returns the public scripts for the table, switch type and row state. When there are none, it
    ''' writes an information entry to the event log and throws UniqueException, so it never returns
    ''' an empty list.
    ''' </summary>
    Public Function GetScriptsToRun(tableName As String, switchType As Unique.DTO.Table.Switch.SwitchType, rowState As SwitchScriptTableAssoc.DataRowState) As List(Of Guid)
        Dim possibleScriptList As List(Of Guid)
        Dim scriptRunList As List(Of Guid) = New List(Of Guid)
        possibleScriptList = GetPossibleScriptList(tableName, switchType, rowState)
        If possibleScriptList.Count = 0 Then
            Common.EventLogWriter.WriteToEventLog("Checked for scripts in SwitchScriptMain table with the following parameters: " & vbCrLf & "CairsTableName='" & tableName & "'" & vbCrLf & "RowState='" & rowState.ToString() & "'" & vbCrLf & "SwitchType='" & switchType.ToString & "' and found 0 scripts to run.", EventLogEntryType.Information)
            Throw New Utilities.UniqueException("No scripts for this switch")
        End If

        Return possibleScriptList
    End Function

    ''' <summary>
    ''' Joins GUIDs into quoted, comma-separated text for an SQL IN list. For example, GUIDs a and b
    ''' give 'a','b': the loop builds 'a','b', and Left drops the last comma. An empty list gives an
    ''' empty string.
    ''' </summary>
    Private Function FromGUIDListToString(ByVal list As List(Of Guid)) As String
        Dim tmpString As String = ""

        If list.Count > 0 Then
            For i = 0 To list.Count - 1
                tmpString = tmpString & "'" & list(i).ToString() & "',"
            Next
            tmpString = Left(tmpString, Len(tmpString) - 1)
        End If
        Return tmpString
    End Function

    ''' <summary>
    ''' Returns the ScriptGUID of every association row whose script is in the given list. A script
    ''' with several associations appears once for each association.
    ''' </summary>
    Private Function GetActualScriptlist(possibleScripts As List(Of Guid)) As List(Of Guid)
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim daHelper As System.Data.Common.DbDataAdapter
        Dim scriptRow As Schema.SwitchScriptTableAssoc = New Schema.SwitchScriptTableAssoc()
        Dim ds As DataSet = New DataSet()
        Dim runList As List(Of Guid) = New List(Of Guid)
        Dim sscript As String = ""
        sscript = FromGUIDListToString(possibleScripts)
        daHelper = daoHelper.GetAdapterWithCommandBuilder()

        Dim OrclConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        ' Fn is called with False in these queries, and the value it returns is used as a bare
        ' column name.
        sqlText.AddRawSQLText("SELECT " & scriptRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID, False))
        sqlText.AddRawSQLText(" FROM " & scriptRow.TableName)
        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddRawSQLText(scriptRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID, False))
        sqlText.AddRawSQLText(" IN ")
        ' The IN list is plain text from FromGUIDListToString, not a parameter.
        sqlText.AddRawSQLText(" (" & sscript & ")")

        daHelper.SelectCommand = sqlText.BuildDbCommand()
        daHelper.SelectCommand.Connection = OrclConn
        daHelper.Fill(ds)

        If ds.Tables.Count > 0 Then
            For Each dr As DataRow In ds.Tables(0).Rows
                runList.Add(New Guid(dr(scriptRow.Fn(Schema.SwitchScriptTableAssoc.Fields.ScriptGUID, False)).ToString()))
            Next
        End If
        Return runList
    End Function

    ''' <summary>
    ''' Only enabled (public) scripts for this table, switch type and row state are returned. SwitchType
    ''' and DataRowState are compared as Int32 here.
    ''' </summary>
    Private Function GetPossibleScriptList(tableName As String, switchType As Unique.DTO.Table.Switch.SwitchType, rowState As SwitchScriptTableAssoc.DataRowState) As List(Of Guid)
        ' Used by GetScriptsToRun, which throws when this list comes back empty.
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim scriptRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim ds As DataSet = New DataSet()
        Dim possibleScriptList As List(Of Guid) = New List(Of Guid)

        Dim daHelper As System.Data.Common.DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()


        Dim OrclConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        sqlText.AddRawSQLText("SELECT " & scriptRow.Fn(Schema.SwitchScriptMain.Fields.GUID, False))
        sqlText.AddRawSQLText(" FROM " & scriptRow.TableName)
        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddSQLExpression(scriptRow.Fn(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable, False), "=", tableName, DbType.String)
        sqlText.AddRawSQLText(" AND ")
        sqlText.AddSQLExpression(scriptRow.Fn(Schema.SwitchScriptMain.Fields.SwitchType, False), "=", switchType, DbType.Int32)
        sqlText.AddRawSQLText(" AND ")
        sqlText.AddSQLExpression(scriptRow.Fn(Schema.SwitchScriptMain.Fields.DataRowState, False), "=", rowState, DbType.Int32)
        sqlText.AddRawSQLText(" AND ")
        sqlText.AddSQLExpression(scriptRow.Fn(Schema.SwitchScriptMain.Fields.IsPublic, False), "=", True, DbType.Boolean)
        daHelper.SelectCommand = sqlText.BuildDbCommand()
        daHelper.SelectCommand.Connection = OrclConn
        daHelper.Fill(ds)

        ' Each GUID is rebuilt from its text form, so this works whether the provider returns Guid
        ' values or strings.
        If ds.Tables.Count > 0 Then
            For Each dr As DataRow In ds.Tables(0).Rows
                possibleScriptList.Add(New Guid(dr(scriptRow.Fn(Schema.SwitchScriptMain.Fields.GUID, False)).ToString()))
            Next
        End If
        Return possibleScriptList
    End Function

    ''' <summary>
    ''' Works on dsDisplay.Tables(0) only, in two passes. The first pass marks existing columns
    ''' whose name equals a parameter's RelatedCAIRSField as required and attaches the parameter name.
    ''' The second pass adds a String column for each parameter that has no display column yet.
    ''' </summary>
    Private Sub AddRequiredFieldsAndParameterNamesToDisplay(dsDisplay As DataSet, scriptList As List(Of Guid), modelState As Utilities.ModelState)
        ' The parameter rows come back ordered by SortPosition across all the scripts in
        ' scriptList.
        Dim parameterTable As DataTable
        Dim scriptparameterRow As Schema.SwitchScriptParameter = New Schema.SwitchScriptParameter()
        Dim dColumn As DataColumn = Nothing
        parameterTable = GetSwitchScriptParameterFieldsAndNames(scriptList)


        ' With no parameter rows, the method logs and returns early, so "ScriptParameterList" is
        ' added only when at least one parameter exists.
        If parameterTable.Rows.Count > 0 Then
            ' First pass: a parameter whose RelatedCAIRSField is Status and whose name is pStatus
            ' marks an existing Status column as required and tags it with pStatus, whether or not
            ' the parameter is optional.
            For Each aRow As DataRow In parameterTable.Rows
                Dim paramName As String = aRow(scriptparameterRow.Fn(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField, False)).ToString()
                Dim parNName As String = aRow(scriptparameterRow.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False)).ToString()
                For Each column As DataColumn In dsDisplay.Tables(0).Columns

                    If paramName = column.ColumnName Then
                        Display.Properties.ColumnRequired(column) = True
                        Display.Properties.ParameterName(column) = parNName
                    End If
                Next
            Next
            ' Second pass: a parameter named pNote that has no RelatedCAIRSField and is optional
            ' gets a new String column pNote that is not required, unless a column already carries
            ' pNote as its parameter name.
            For Each aRow As DataRow In parameterTable.Rows
                Dim paramName As String = aRow(scriptparameterRow.Fn(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField, False)).ToString()
                Dim parNName As String = aRow(scriptparameterRow.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False)).ToString()
                ' A parameter with a blank RelatedCAIRSField is shown under a column named after the
                ' parameter itself.
                If paramName = "" Then
                    If ColumnExistsWithParameterName(dsDisplay.Tables(0), parNName) Then Continue For
                    paramName = parNName
                End If
                ' Related fields that already have a column were tagged in the first pass, so only
                ' parameters without a column get a new one here.
                If Not dsDisplay.Tables(0).Columns.Contains(paramName) Then
                    dColumn = New DataColumn(paramName, GetType(System.String))

                    dsDisplay.Tables(0).Columns.Add(dColumn)
                    Display.Properties.ParameterName(dColumn) = aRow(scriptparameterRow.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False)).ToString()
                    ' IsOptional is read through its string form, so it must hold "True" or
                    ' "False".
                    If Not CBool(aRow(scriptparameterRow.Fn(Schema.SwitchScriptParameter.Fields.IsOptional, False)).ToString()) Then
                        Display.Properties.ColumnRequired(dColumn) = True
                    End If
                End If
            Next


        Else
            Common.EventLogWriter.WriteToEventLog("Checked for script parameters in Schema.SwitchScriptParameter table with the following parameters: " & vbCrLf & "ScriptList GUIDs: " & FromGUIDListToString(scriptList) & " and found 0 parameters.", EventLogEntryType.Information)
            Return
        End If

        modelState.HashTable.Add("ScriptParameterList", parameterTable)
    End Sub

    ''' <summary>
    ''' Only columns that carry a parameter-name property are checked, so a plain column that
    ''' happens to have the same name does not count as a match.
    ''' </summary>
    Private Function ColumnExistsWithParameterName(displayTable As DataTable, parameterName As String) As Boolean

        For Each dc As DataColumn In displayTable.Columns
            If Display.Properties.HasParameterName(dc) Then
                If Display.Properties.ParameterName(dc) = parameterName Then Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Returns the parameters of all given scripts in one table. The table is ordered by
    ''' SortPosition across every script, not grouped per script. The GUIDs are placed
    ''' directly into the IN list text.
    ''' </summary>
    Public Function GetSwitchScriptParameterFieldsAndNames(switchScriptGuid As List(Of Guid)) As DataTable
        ' Used by the script-list and display paths to load, in one query, the name, optional
        ' flag, default value and related field of every parameter of the given scripts.
        Dim returnedDatatable As DataTable = New DataTable()
        Dim sscript As String = ""
        sscript = FromGUIDListToString(switchScriptGuid)
        Dim daHelper As DbDataAdapter
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim parameterRow As Schema.SwitchScriptParameter = New Schema.SwitchScriptParameter()
        Dim ds As DataSet = New DataSet()
        Dim possibleScriptList As List(Of Guid) = New List(Of Guid)

        daHelper = daoHelper.GetAdapterWithCommandBuilder()


        Dim OrclConn As DbConnection = daoHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)


        sqlText.AddRawSQLText("SELECT " & parameterRow.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False))
        sqlText.AddRawSQLText(", " & parameterRow.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False))
        sqlText.AddRawSQLText(", " & parameterRow.Fn(Schema.SwitchScriptParameter.Fields.IsOptional, False))
        sqlText.AddRawSQLText(", " & parameterRow.Fn(Schema.SwitchScriptParameter.Fields.DefaultValue, False))
        sqlText.AddRawSQLText(", " & parameterRow.Fn(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField, False))
        sqlText.AddRawSQLText(" FROM " & parameterRow.TableName)

        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddRawSQLText(parameterRow.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False))
        sqlText.AddRawSQLText(" IN (" & sscript & ")")
        sqlText.AddRawSQLText(" ORDER BY " & parameterRow.Fn(Schema.SwitchScriptParameter.Fields.SortPosition, False))

        daHelper.SelectCommand = sqlText.BuildDbCommand()
        daHelper.SelectCommand.Connection = OrclConn
        ' Fill creates Tables(0) even when no rows match, so the row-count checks in the callers
        ' are safe to run.
        daHelper.Fill(ds)

        returnedDatatable = ds.Tables(0)
        Return returnedDatatable
    End Function


    ''' <summary>
    ''' Returns the RelatedCAIRSTable of one script. If no row matches, ExecuteScalar returns
    ''' Nothing and the result is Nothing.
    ''' </summary>
    Public Function getRelatedTable(ByVal scriptGUID As Guid) As String
        Dim sqlHelper As DAOHelper = New DAOHelper()
        Dim SwitchScriptMainRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim ds As DataSet = New DataSet()

        Dim OrclConn As DbConnection = sqlHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sqlHelper)

        sqlText.AddRawSQLText("SELECT " & SwitchScriptMainRow.Fn(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable, False))
        sqlText.AddRawSQLText(" FROM " & SwitchScriptMainRow.TableName)
        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddSQLExpression(SwitchScriptMainRow.Fn(Schema.SwitchScriptMain.Fields.GUID, False), "=", scriptGUID, DbType.Guid)
        Return CType(sqlHelper.DB.ExecuteScalar(sqlText.BuildDbCommand()), String)
    End Function

    ''' <summary>
    ''' Looks up the first script for a table, switch type and row state and adds its GUID under
    ''' "ScriptGUID". Unlike GetPossibleScriptList, this lookup also matches scripts that are not
    ''' public.
    ''' </summary>
    Private Sub Do_GetSwitchScriptGUID(modState As Utilities.ModelState)
        Dim daHelper As System.Data.Common.DbDataAdapter
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim scriptMainRow As Schema.SwitchScriptMain = New Schema.SwitchScriptMain()
        Dim resultsDSn As DataSet = New DataSet()
        Dim tableName As String = modState.HashTable("Table_Name").ToString()
        ' The switch type and row state are read as Integer but bound as Byte, so values above 255
        ' do not fit.
        Dim switchTypeId As Integer = CInt(modState.HashTable("SwitchType"))
        Dim rowSt As Integer = CInt(modState.HashTable("RowState"))
        daHelper = daoHelper.GetAdapterWithCommandBuilder()

        Dim OrclConn As System.Data.Common.DbConnection = daoHelper.DB.CreateConnection()
        Dim sqlText As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        sqlText.AddRawSQLText("SELECT " & scriptMainRow.Fn(Schema.SwitchScriptMain.Fields.GUID, False) & "," & scriptMainRow.Fn(Schema.SwitchScriptMain.Fields.Script_Name, False))
        sqlText.AddRawSQLText(" FROM " & scriptMainRow.TableName)
        sqlText.AddRawSQLText(" WHERE ")
        sqlText.AddSQLExpression(scriptMainRow.Fn(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable, False), "=", tableName, DbType.String)
        sqlText.AddRawSQLText(" AND ")
        sqlText.AddSQLExpression(scriptMainRow.Fn(Schema.SwitchScriptMain.Fields.SwitchType, False), "=", switchTypeId, DbType.Byte)
        sqlText.AddRawSQLText(" AND ")
        sqlText.AddSQLExpression(scriptMainRow.Fn(Schema.SwitchScriptMain.Fields.DataRowState, False), "=", rowSt, DbType.Byte)

        daHelper.SelectCommand = sqlText.BuildDbCommand()
        daHelper.SelectCommand.Connection = OrclConn
        daHelper.Fill(resultsDSn)
        Dim scriptGuid As Guid
        ' When no row matches, scriptGuid is added without ever being assigned from the data.
        If resultsDSn.Tables(0).Rows.Count > 0 Then
            scriptGuid = New Guid(resultsDSn.Tables(0).Rows(0)(scriptMainRow.Fn(Schema.SwitchScriptMain.Fields.GUID, False)).ToString())
        End If
        modState.HashTable.Add("ScriptGUID", scriptGuid)
    End Sub

    ''' <summary>
    ''' Builds the export set. Table 0 is the filtered script list, and the code, parameter, release
    ''' and setting-definition tables are appended after it in that order, at indexes 1 to 4.
    ''' </summary>
    Private Sub Do_GetScriptsForExport(modState As Utilities.ModelState)
        Dim searchGroup As New Utilities.Search.Group()
        searchGroup.AddItemToSearch(New Utilities.Search.Item(Schema.SwitchScriptMain.Fields.SwitchType.ToString(), _
                                                              "=", _
                                                              modState.HashTable("SwitchType"), DbType.Int32))
        ' The CType on Nothing picks the DoList_WithSearch overload whose third argument is a
        ' Search.Group.
        Dim listDs As DataSet = MyBase.DoList_WithSearch(modState, searchGroup, CType(Nothing, Utilities.Search.Group))
        Dim modelState As Utilities.ModelState

        modelState = New Utilities.ModelState("SwitchScriptCode.LIST.ListForExport")
        ' Each sibling gets listDs.Tables(0), which is always the script list because the later
        ' tables are appended after it. The siblings use it to choose their rows.
        modelState.HashTable.Add("DataTable", listDs.Tables(0))
        Dim ssc As New SwitchScriptCode()
        ssc.ProcessRequest(modelState, m_UserPrivs)
        ' Each sibling's first result table is copied, because it still belongs to that sibling's
        ' DataSet.
        listDs.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchScriptParameter.LIST.ListForExport")
        modelState.HashTable.Add("DataTable", listDs.Tables(0))
        Dim ssp As New SwitchScriptParameter()
        ssp.ProcessRequest(modelState, m_UserPrivs)
        listDs.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchScriptRelease.LIST")
        modelState.HashTable.Add("DataTable", listDs.Tables(0))
        Dim sscr As New SwitchScriptRelease()
        sscr.ProcessRequest(modelState, m_UserPrivs)
        listDs.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchSettingDefinition.LIST")
        modelState.HashTable.Add("DataTable", listDs.Tables(0))
        Dim ssd As New SwitchSettingDefinition()
        ssd.ProcessRequest(modelState, m_UserPrivs)
        listDs.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modState.HashTable.Add("DataSet", listDs)

    End Sub

    ''' <summary>
    ''' Builds an empty import set. DoInsertBegin stores the SwitchScriptMain table under "DataSet",
    ''' and the empty insert tables of five sibling DAOs are appended to that same DataSet in a
    ''' fixed order.
    ''' </summary>
    Private Sub Do_GetEmptyDataSetForImport(modState As Utilities.ModelState)
        MyBase.DoInsertBegin(modState)
        Dim dataset As DataSet = CType(modState.HashTable("DataSet"), DataSet)
        Dim modelState As Utilities.ModelState

        modelState = New Utilities.ModelState("SwitchScriptCode.INSERT.BEGIN")
        Dim ssc As New SwitchScriptCode()
        ssc.ProcessRequest(modelState, m_UserPrivs)
        dataset.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchScriptParameter.INSERT.BEGIN")
        Dim ssp As New SwitchScriptParameter()
        ssp.ProcessRequest(modelState, m_UserPrivs)
        dataset.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchScriptRelease.INSERT.BEGIN")
        Dim sscr As New SwitchScriptRelease()
        sscr.ProcessRequest(modelState, m_UserPrivs)
        dataset.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchSettingDefinition.INSERT.BEGIN")
        Dim ssd As New SwitchSettingDefinition()
        ssd.ProcessRequest(modelState, m_UserPrivs)
        dataset.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

        modelState = New Utilities.ModelState("SwitchCommonSetting.INSERT.BEGIN")
        Dim scs As New SwitchCommonSetting()
        scs.ProcessRequest(modelState, m_UserPrivs)
        dataset.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Copy())

    End Sub

    ''' <summary>
    ''' Imports a set of script tables inside one transaction. Key fields are updated first, then
    ''' each table in GetTableNamesOrder is applied, and the transaction is committed unless
    ''' "TestOnly" is true.
    ''' </summary>
    Private Sub Do_Import(p_modelState As Utilities.ModelState)
        Dim dsData As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim daoHelper As DAOHelper = New DAOHelper()
        Using conn As DbConnection = daoHelper.DB.CreateConnection()
            Dim tx As DbTransaction = Nothing
            Dim retVal As Boolean = True

            Try
                conn.Open()
                tx = conn.BeginTransaction()
                Dim helperResults As Common.Helpers.ImportCoreData.Results = New Common.Helpers.ImportCoreData.Results()
                Dim secondaryDataSet As New DataSet

                ' The results table is published under "SecondaryDataset" before any work is done,
                ' so the caller can still read whatever was recorded if a later step fails.
                secondaryDataSet.Tables.Add(helperResults.Table)
                p_modelState.HashTable("SecondaryDataset") = secondaryDataSet

                ' Runs before any table is written, so the comparisons below work on the data
                ' after this update.
                UpdateGUIDOrKeyFields(p_modelState, helperResults)

                Dim orderedTableNameList() As String = GetTableNamesOrder()
                For Each tableName As String In orderedTableNameList
                    ' Recorded before UpdateTable runs, because the later SwitchScriptParameter
                    ' step reads this field. A table missing from the import set gives Nothing
                    ' here, and the import ends in the Catch block.
                    If tableName = "SwitchScriptMain" Then m_scriptMainDt = dsData.Tables(tableName)
                    retVal = UpdateTable(tableName, dsData.Tables(tableName), conn, tx, helperResults)
                    ' A table whose update reports no affected rows aborts the whole import
                    ' through the Catch block.
                    If retVal = False Then
                        Throw New Exception("Error occurred while trying to import into table " & tableName)
                    End If
                Next

                ' A missing "TestOnly" key gives Nothing, and CBool(Nothing) is False, so the
                ' import commits. With TestOnly true the transaction is never committed, and the
                ' changes are not kept once the connection closes.
                If CBool(p_modelState.HashTable("TestOnly")) = False Then
                    tx.Commit()
                End If
                ' On success the stored value is the Boolean True.
                p_modelState.HashTable.Add("ReturnValue", retVal)
            Catch ex As Exception
                If conn.State = ConnectionState.Open Then
                    ' Rollback is attempted only while the connection is still open.
                    tx.Rollback()
                End If
                ' On failure the stored value is the string form of False, not a Boolean. The
                ' exception is kept on the model state instead of being rethrown.
                p_modelState.HashTable.Add("ReturnValue", Boolean.FalseString)
                p_modelState.Exception = ex
            Finally
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Lets the shared import helper rewrite GUID or key fields for every type except
    ''' SwitchSettingDefinition and SwitchScriptMain, which are passed in the exclusion list.
    ''' </summary>
    Private Sub UpdateGUIDOrKeyFields(p_modelState As Utilities.ModelState, p_helperResults As Common.Helpers.ImportCoreData.Results)
        Dim typesToExclude() As Type = {GetType(Common.Helpers.Scripts.SwitchSettingDefinition), GetType(Common.Helpers.Scripts.SwitchScriptMain)}
        ImportCoreDataHelper.UpdateGUIDOrKeyFieldsGeneric(p_modelState, Me, p_helperResults, typesToExclude)

        Return
    End Sub

    Private Function GetTableNamesOrder() As String()
        ' SwitchScriptMain must come before SwitchScriptParameter, because the parameter step
        ' reads m_scriptMainDt.
        Dim tableList() As String = {"SwitchScriptMain", "SwitchScriptCode", "SwitchScriptParameter", "SwitchSettingDefinition"}
        Return tableList
    End Function

    ''' <summary>
    ''' Applies one imported table to its database table inside the open transaction. It returns
    ''' False only when the comparison finds changes but the adapter reports zero rows affected.
    ''' </summary>
    Private Function UpdateTable(tableName As String, p_accessDataTable As DataTable, p_conn As DbConnection, p_trans As DbTransaction, p_helperResults As Common.Helpers.ImportCoreData.Results) As Boolean
        Dim isTableUpdateSuccessful As Boolean = True
        Dim rowAffected As Integer

        ' Every string cell of the import table has its trailing whitespace removed before
        ' comparing, so "Name   " becomes "Name". Assigning the cell marks the row as modified in
        ' the import table.
        For Each dr As DataRow In p_accessDataTable.Rows
            Dim arrayUpperBound = dr.ItemArray.GetUpperBound(0)
            For col As Integer = 0 To arrayUpperBound
                If TypeOf dr.ItemArray(col) Is String Then
                    dr(col) = CType(dr.ItemArray(col), String).ToString().TrimEnd()
                End If
            Next
        Next
        Dim daoHelper As DAOHelper = New DAOHelper()
        Dim daoCommandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim dadb As DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder()
        Dim oraDs As DataSet = New DataSet
        Dim oraTable As DataTable
        Dim oraCmd As DbCommand
        ' Labels the results so that later entries can be traced to this table.
        p_helperResults.DefaultDataToImportForNewRow = "Table: " & tableName
        ' The whole database table is loaded, and within the transaction, so the comparison sees
        ' every existing row.
        daoCommandBuilder.AddRawSQLText("Select * from " + tableName.ToString())

        oraCmd = daoCommandBuilder.BuildDbCommand()
        dadb.SelectCommand = oraCmd
        dadb.SelectCommand.Connection = p_conn
        dadb.SelectCommand.Transaction = p_trans
        ' AddWithKey loads the table's primary key, which CompareDataset uses to match rows.
        dadb.MissingSchemaAction = MissingSchemaAction.AddWithKey
        dadb.Fill(oraDs)

        oraTable = oraDs.Tables(0)
        Dim primaryKey() As DataColumn = oraTable.PrimaryKey
        ' The branch is chosen by the DataTable's own TableName, not by the tableName argument.
        If p_accessDataTable.TableName = "SwitchScriptParameter" Then
            ' Parameters are merged per script by name, not by primary key, and that path always
            ' returns True.
            Return CustomUpdateOfScriptParameters(m_scriptMainDt, oraDs.Tables(0), p_accessDataTable, dadb)
        Else
            ' When CompareDataset returns False, nothing is written and the table still counts as
            ' successful.
            If ImportCoreDataHelper.CompareDataset(p_accessDataTable, oraDs.Tables(0), primaryKey, p_helperResults) Then
                ' The adapter writes whatever row changes oraDs.Tables(0) holds after the
                ' comparison.
                rowAffected = dadb.Update(oraDs, oraDs.Tables(0).TableName)
                If rowAffected <= 0 Then
                    isTableUpdateSuccessful = False
                End If
            End If
        End If

        Return isTableUpdateSuccessful
    End Function


    ''' <summary>
    ''' For each imported script, parameters are matched on ScriptGUID plus Parameter_Name. Database
    ''' rows missing from the import are deleted, differing rows are updated, and new ones are
    ''' inserted. For example, database p1 and p2 with import p2 changed and p3 leads to p1 deleted,
    ''' p2 updated and p3 added.
    ''' </summary>
    Private Function CustomUpdateOfScriptParameters(switchScriptMain As DataTable, cairsDataTable As DataTable, importDataTable As DataTable, dataAdapter As DbDataAdapter) As Boolean
        Dim scriptParameter As Schema.SwitchScriptParameter = New Schema.SwitchScriptParameter()
        ' Only scripts present in the imported SwitchScriptMain table are processed, so parameters
        ' of any other script are left as they are.
        For i = 0 To switchScriptMain.Rows.Count - 1
            Dim scriptRow As DataRow = switchScriptMain.Rows(i)
            ' The imported main table must have a "GUID" column holding Guid values, or the cast
            ' fails.
            Dim tempScriptGuid As Guid = CType(scriptRow("GUID"), Guid)
            'delete parameters from CairsDataTable, that were deleted in Access DataTable
            Dim tempCairsParameters() As DataRow = cairsDataTable.Select(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False) & "='" & tempScriptGuid.ToString() & "'")
            For cairsParamIndex As Integer = 0 To tempCairsParameters.Length - 1
                Dim cairsParam = tempCairsParameters(cairsParamIndex)
                Dim importedParams() As DataRow = importDataTable.Select(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False) & "='" & tempScriptGuid.ToString() & "' AND " & scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False) & "='" & cairsParam(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False)).ToString() & "'")
                If importedParams.Length = 0 Then
                    cairsParam.Delete()
                End If
            Next
            ' Each phase is written to the database and accepted before the next phase starts, so
            ' later lookups run on the saved state.
            dataAdapter.Update(cairsDataTable)
            cairsDataTable.AcceptChanges()
            'Update existing rows.
            Dim tempParameters() As DataRow = importDataTable.Select(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False) & "='" & tempScriptGuid.ToString() & "'")
            For j = 0 To tempParameters.Length - 1
                Dim tempParameter As DataRow = tempParameters(j)
                Dim cairsParams() As DataRow = cairsDataTable.Select(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False) & "='" & tempScriptGuid.ToString() & "' AND " & scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False) & "='" & tempParameter(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False)).ToString() & "'")
                ' Only the first database row with the same script and name is compared and
                ' updated.
                If cairsParams.Length > 0 Then
                    If CompareScriptParamsRow(tempParameter, cairsParams(0)) = False Then
                        UpdateScriptParamsRow(tempParameter, cairsParams(0))
                    End If
                End If
            Next
            dataAdapter.Update(cairsDataTable)
            cairsDataTable.AcceptChanges()
            'add new rows
            For paramIndex As Integer = 0 To tempParameters.Length - 1
                Dim tempParam = tempParameters(paramIndex)
                Dim cairsParams() As DataRow = cairsDataTable.Select(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.ScriptGUID, False) & "='" & tempScriptGuid.ToString() & "' AND " & scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False) & "='" & tempParam(scriptParameter.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name, False)).ToString() & "'")
                ' A parameter name not yet in the database for this script becomes a new row.
                ' Phase two already saved the updated rows, so only new names reach this point.
                If cairsParams.Length = 0 Then
                    Dim newRow As DataRow = cairsDataTable.NewRow()
                    ' The new row starts from the table's defaults, and every column it shares
                    ' with the import row is then overwritten, including key columns.
                    UpdateScriptParamsRow(tempParam, newRow)
                    cairsDataTable.Rows.Add(newRow)
                End If
            Next
            dataAdapter.Update(cairsDataTable)
            cairsDataTable.AcceptChanges()
        Next

        ' Returns True whenever no exception occurs. Failures from the adapter surface as
        ' exceptions to Do_Import.
        Return True
    End Function

    ''' <summary>
    ''' Returns False on the first column, present in both rows, whose string forms differ.
    ''' Database-only columns are ignored, and an Integer 3 and the string "3" count as equal.
    ''' </summary>
    Private Function CompareScriptParamsRow(importRow As DataRow, cairsParam As DataRow) As Boolean
        For colIndex As Integer = 0 To cairsParam.Table.Columns.Count - 1
            Dim col As DataColumn = cairsParam.Table.Columns(colIndex)
            If importRow.Table.Columns.Contains(col.ColumnName) Then
                If Not importRow(col.ColumnName).ToString() = cairsParam(col.ColumnName).ToString() Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies every column present in both rows from the import row into the database row,
    ''' including key columns, and leaves database-only columns unchanged.
    ''' </summary>
    Private Sub UpdateScriptParamsRow(importRow As DataRow, cairsParam As DataRow)
        For colIndex As Integer = 0 To cairsParam.Table.Columns.Count - 1
            Dim col As DataColumn = cairsParam.Table.Columns(colIndex)
            If importRow.Table.Columns.Contains(col.ColumnName) Then
                cairsParam(col.ColumnName) = importRow(col.ColumnName)
            End If
        Next
    End Sub

End Class
