' Data-access class for switch actions, which are the actions attached to one switch and,
' optionally, to one set category. Most of the work happens in DoList. It reads the switch GUID
' and optional Set_Type from the model state and loads the switch's stored actions for that
' category plus the uncategorised ones. It then inserts rows for any script actions in
' SwitchScriptActions that are not yet stored, and finally runs the base search list. Without
' Set_Type only uncategorised Install actions are listed; with it, only non-Install actions of
' that category.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports System.Data.OracleClient
Imports Unique.CAIRS.Common
Imports System.Data.Common

Public Class SwitchAction
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper

        Dim mySettings As New DAOBaseHelper(New Actions.SwitchAction, "SwitchAction")

        Dim actionSchema As New Schema.SwitchAction
        mySettings.SourceSchema = actionSchema


        mySettings.Displays.InsertUpdate = "SwitchAction.InsertUpdate"
        mySettings.Displays.List = "SwitchAction.List"
        ' Each action row is tied to its parent switch by SwitchGUID, and lists sort by action
        ' name.
        mySettings.ParentGuidFieldName = actionSchema.Fn(Schema.SwitchAction.Fields.SwitchGUID)
        mySettings.PrimarySortField = actionSchema.Fn(Schema.SwitchAction.Fields.Action_Name)

        Return mySettings

    End Function
#Region " Defect 6661- Load all Source Table Switch Actions "
    ''' <summary>
    ''' This loads all not loaded Switch actions that are in the 
    ''' source table and adds them to the view table
    ''' </summary>
    Private Function ReloadSwitchActions _
        (ByVal dt As DataTable, _
        ByVal switchGuid As Guid, _
        ByVal setCategory As Schema.SetType.CategoryType?) As Boolean

        ' Set to True once any insert is issued. The rows in dt are only read, never updated, so
        ' inserted actions appear only when the table is queried again.
        Dim dataRequireUpdate As Boolean = False
        Dim svaSchema As New Schema.SwitchAction
        Dim sourceScript As New Schema.SwitchScriptAssociation.SwitchScriptActions
        ' Create commands to update all new actions now
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        For Each dr In sourceScript

            Dim kvScriptAction As KeyValuePair(Of String, Schema.SwitchScriptAssociation.ScriptAction) = _
                CType(dr, KeyValuePair(Of String, Schema.SwitchScriptAssociation.ScriptAction))

            Dim scriptAction As Schema.SwitchScriptAssociation.ScriptAction = kvScriptAction.Value
            ' Example: with no requested category, an action tied to category 3 is skipped and an
            ' uncategorised action is kept. With requested category 3, an action tied to category
            ' 5 is skipped, while actions tied to 3 or to none are kept.
            If setCategory Is Nothing AndAlso scriptAction.SetCategory IsNot Nothing Then
                ' we are not going to add any Form related settings unless the return was filtered by form
                Continue For
            ElseIf scriptAction.SetCategory IsNot Nothing AndAlso CByte(scriptAction.SetCategory) <> setCategory Then
                ' the entry is related to a specific form, and we are viewing a different form, do not add
                Continue For
            End If
            ' Existence is judged by action name alone, across the switch's rows for this category
            ' and its uncategorised rows. A match in either group stops a second insert.
            If dt.Select(svaSchema.Fn(Schema.SwitchAction.Fields.Action_Name) + "='" + scriptAction.Action + "'").Length = 0 Then
                dataRequireUpdate = True
                Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(db)
                ' The column list and the value list are built in step, so the optional
                ' SetCategory column is added in both places under the same condition.
                cmdBuilder.AddRawSQLText("INSERT INTO " + svaSchema.TableName + " (" + _
                                        svaSchema.Fn(Schema.SwitchAction.Fields.SwitchGUID) + ", " + _
                                        svaSchema.Fn(Schema.SwitchAction.Fields.Action_Name))
                cmdBuilder.AddRawSQLText(", " + svaSchema.Fn(Schema.SwitchAction.Fields.CairsAction))
                If scriptAction.SetCategory IsNot Nothing Then
                    cmdBuilder.AddRawSQLText(", " + svaSchema.Fn(Schema.SwitchAction.Fields.SetCategory))
                End If
                cmdBuilder.AddRawSQLText(") VALUES (")
                cmdBuilder.AddSQLParameter(svaSchema.Fn(Schema.SwitchAction.Fields.SwitchGUID), switchGuid, DbType.Guid)
                cmdBuilder.AddRawSQLText(", ")
                cmdBuilder.AddSQLParameter(svaSchema.Fn(Schema.SwitchAction.Fields.Action_Name), scriptAction.Action, DbType.String)
                cmdBuilder.AddRawSQLText(", ")
                cmdBuilder.AddSQLParameter(svaSchema.Fn(Schema.SwitchAction.Fields.CairsAction), scriptAction.CairsAction, DbType.Int32)
                If scriptAction.SetCategory IsNot Nothing Then
                    cmdBuilder.AddRawSQLText(", ")
                    ' The requested category is written here. It always equals the action's own
                    ' category, because the filter above skipped every mismatch.
                    cmdBuilder.AddSQLParameter(svaSchema.Fn(Schema.SwitchAction.Fields.SetCategory), setCategory, DbType.Int32)
                    cmdBuilder.AddRawSQLText(")")
                Else
                    cmdBuilder.AddRawSQLText(")")
                End If

                Dim cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
                db.DB.ExecuteNonQuery(cmd)
            End If
        Next
        Return dataRequireUpdate
    End Function

    Private Function GetAllSwitchActions(ByVal switchGuid As Guid, _
                                         ByVal setCategory As Schema.SetType.CategoryType?) As DataTable
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(db)
        Dim actionSchema As New Schema.SwitchAction
        cmdBuilder.AddRawSQLText("SELECT * FROM " + actionSchema.TableName + " WHERE ")
        cmdBuilder.AddSQLExpression(actionSchema.Fn(Schema.SwitchAction.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
        cmdBuilder.AddRawSQLText(" AND (")
        If setCategory IsNot Nothing Then
            cmdBuilder.AddSQLExpression(actionSchema.Fn(Schema.SwitchAction.Fields.SetCategory), "=", setCategory.Value, DbType.Int32)
            cmdBuilder.AddRawSQLText(" OR ")
        End If
        ' This test is always added, so the parenthesised group is never empty and uncategorised
        ' actions are always included.
        cmdBuilder.AddSQLExpression(actionSchema.Fn(Schema.SwitchAction.Fields.SetCategory), " IS ", DBNull.Value, DbType.Int32)
        cmdBuilder.AddRawSQLText(")")
        Dim dt As DataTable = Nothing
        DataTableLoader.FillTable(dt, db, cmdBuilder.BuildDbCommand(True))
        Return dt
    End Function

    ''' <summary>
    '''  Handles the list action key, which filters based on the provided SetCategory (Set_Type) in the ModelState.HashTable
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Protected Overloads Overrides Sub DoList(ByVal p_modelState As ModelState)
        ' Both keys must be present. The second is only checked for presence and is not read in
        ' this method.
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not p_modelState.HashTable.Contains("SwitchScriptAssocFormIsField") Then Throw New ArgumentNullException("SwitchScriptAssocFormIsField is a required field")
        Dim switchGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim setCategory As Schema.SetType.CategoryType?
        ' A missing Set_Type selects base mode. setCategory then stays Nothing, which both helper
        ' functions treat as uncategorised only.
        Dim getBaseActions As Boolean = Not p_modelState.HashTable.Contains("Set_Type")

        Dim svaSchema As New Schema.SwitchAction
        Dim search As New Search.Group(SearchOperator.And)

        search.AddItemToSearch(New Search.Item(svaSchema.Fn(Schema.SwitchAction.Fields.SwitchGUID), "=", switchGuid, DbType.Guid))
        If getBaseActions Then
            ' only add a new action IF we are using the Base data
            search.AddItemToSearch(New Search.Item(svaSchema.Fn(Schema.SwitchAction.Fields.CairsAction), "=", Schema.SwitchScriptAssociation.SwitchScriptActions.RelatedCairsAction.Install, DbType.Int32))
            search.AddItemToSearch(New Search.Item(svaSchema.Fn(Schema.SwitchAction.Fields.SetCategory), " IS ", DBNull.Value, DbType.Int32))
        Else
            ' Set_Type is converted through Byte, so a value outside 0 to 255 throws an overflow
            ' exception before any query runs.
            setCategory = CType(CByte(p_modelState.HashTable("Set_Type")), Schema.SetType.CategoryType)
            ' should only select an action that is from a script that is for a Set type of Category it is designated to 
            search.AddItemToSearch(New Search.Item(svaSchema.Fn(Schema.SwitchAction.Fields.CairsAction), "<>", Schema.SwitchScriptAssociation.SwitchScriptActions.RelatedCairsAction.Install, DbType.Int32))
            search.AddItemToSearch(New Search.Item(svaSchema.Fn(Schema.SwitchAction.Fields.SetCategory), "=", setCategory, DbType.Int32))
        End If
        ' Stored actions are loaded for the whole category scope, not the narrower search, so
        ' ReloadSwitchActions sees every name that should block a duplicate insert.
        Dim allActions As DataTable = GetAllSwitchActions(switchGuid, setCategory)

        ' This must run before the list query so that newly inserted actions appear in the
        ' results.
        Dim dataRequiresUpdate As Boolean = ReloadSwitchActions(allActions, switchGuid, setCategory)

        ' now this query should include each action from the source table if it does not already exist with a specific set_category 
        Dim ds As DataSet = MyBase.DoList_WithSearch(p_modelState, search)

        p_modelState.HashTable("DataSet") = ds
    End Sub

#End Region

End Class
