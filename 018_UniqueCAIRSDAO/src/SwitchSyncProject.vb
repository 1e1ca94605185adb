' Data access for switch sync projects, set up through a helper passed to the base constructor and
' extended through overrides of base hooks. Custom action keys route to listing and saving
' advanced sync options, replacing a project's default options, and building a script drop-down.
' An insert with a script, or an update that changes the script, regenerates the project's script
' argument rows from that script's parameters, using SwitchScriptParameter and
' SwitchSyncScriptArgs requests. Steps pass data through the model state hash table under keys
' such as GUID, DataSet and SwitchType.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports CommonSchema = Unique.CAIRS.Common.Schema

Public Class SwitchSyncProject
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Must be Shared because it runs before the base constructor; lists sort by ScriptGUID and
    ''' RevisionProcessSearch is named as the parent guid field.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New CAIRS.Common.Actions.SwitchSyncProject, "SwitchSyncProject")

        helper.PrimarySortField = Schema.SwitchSyncProject.Fields.ScriptGUID.ToString
        helper.SourceSchema = New Schema.SwitchSyncProject
        helper.ParentGuidFieldName = Schema.SwitchSyncProject.Fields.RevisionProcessSearch.ToString
        helper.Displays.InsertUpdate = "SwitchSyncProject.InsertUpdate"
        helper.Displays.List = "SwitchSyncProject.List"
        Return helper
    End Function

    ''' <summary>
    ''' Keys not matched here fall through to the base handler, so the base class's own custom
    ''' actions still work.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchSyncProject.SELECT.GetScriptDropDownForSwitch"
                Do_GetScriptDropDownForSwitch(p_modelState)
            Case "SwitchSyncProject.LIST.Advanced"
                Me.ListAdvancedParameters(p_modelState)
            Case "SwitchSyncProject.UPDATE.Advanced"
                Me.UpdateAdvancedParameters(p_modelState)
            Case "SwitchSyncProject.UPDATE.AdvancedDefaults"
                Me.UpdateAdvancedDefaults(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Lists the project's advanced option instances, then adds a row for each project default
    ''' option that has no instance yet, so the caller sees the full option set.
    ''' </summary>
    Private Sub ListAdvancedParameters(p_modelState As ModelState)
        p_modelState.HashTable.Remove("LoadOnDemand_Request")
        Me.DoList(p_modelState, New Common.Display.Keys.SwitchSyncAdvancedInstance.DisplayList, True)

        ' TransferDefaultListToInstance reads the DataSet entry from the hash table, so it relies
        ' on the list call above having placed it there.
        Dim lstDefault As List(Of DTO.Table.SwitchSyncAdvancedDefault.DTOBasic) = Me.GetAdvancedDefaultList(p_modelState)
        Me.TransferDefaultListToInstance(lstDefault, p_modelState)
    End Sub

    ''' <summary>
    ''' Loads every SwitchSyncAdvancedDefault row whose SwitchSyncProjectGUID equals the
    ''' SwitchSyncProjectGUID hash table entry.
    ''' </summary>
    Private Function GetAdvancedDefaultList(p_modelState As ModelState) As List(Of DTO.Table.SwitchSyncAdvancedDefault.DTOBasic)
        Dim projGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchSyncProjectGUID"))
        Using script As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.SwitchSyncAdvancedDefault.DTOBasic)
            script.SearchGuidFieldName = "SwitchSyncProjectGUID"
            Return script.LoadAll(projGuid)
        End Using
    End Function

    ''' <summary>
    ''' Merges defaults into the listed instance table in place. Options already present, matched by
    ''' AdvancedSyncOption string with the HashSet's case-sensitive comparison, are skipped.
    ''' Example: instances {A, B} and defaults {B, C} keep A and B and add one row for C. The new
    ''' rows are only added to the DataTable, not written to the database.
    ''' </summary>
    Private Sub TransferDefaultListToInstance(lstDefault As List(Of DTO.Table.SwitchSyncAdvancedDefault.DTOBasic), p_modelState As Utilities.ModelState)
        Dim projSyncGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        ' Only the first table of the DataSet is read and extended.
        Dim tbl As DataTable = ds.Tables(0)
        Dim schmaAttr As New DTO.Table.SwitchSyncAdvancedInstance.SchemaName
        Dim transfer As New CoreBase.DTO.Transfer.TransferFromDataSet(Of DTO.Table.SwitchSyncAdvancedInstance.DTOBasic)

        Dim n As List(Of DTO.Table.SwitchSyncAdvancedInstance.DTOBasic) = transfer.TransferFromDataTable(tbl)
        Dim lstExist As New HashSet(Of String)
        For Each x As DTO.Table.SwitchSyncAdvancedInstance.DTOBasic In n
            lstExist.Add(x.AdvancedSyncOption)
        Next

        For Each x As DTO.Table.SwitchSyncAdvancedDefault.DTOBasic In lstDefault
            If lstExist.Contains(x.AdvancedSyncOption) = True Then
                Continue For
            End If

            ' Each added row gets a fresh GUID, the hash table GUID as its SwitchSyncLogGUID and
            ' the option name; its other columns keep their defaults.
            Dim row As DataRow = tbl.NewRow

            row(schmaAttr.FnGUID(False)) = Guid.NewGuid
            row(schmaAttr.FnSwitchSyncLogGUID(False)) = projSyncGuid
            row(schmaAttr.FnAdvancedSyncOption(False)) = x.AdvancedSyncOption

            tbl.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Saves edited advanced instances through the base update. The InsertUpdate display on
    ''' m_settings is overwritten first, and that change stays on this object for later calls.
    ''' </summary>
    Private Sub UpdateAdvancedParameters(p_modelState As ModelState)

        m_settings.Displays.InsertUpdate = "SwitchSyncAdvancedInstance.List"
        MyBase.DoUpdate_UpdateData(p_modelState, True)

    End Sub

    ''' <summary>
    ''' Replaces the project's defaults with the options in the posted DataSet: every existing
    ''' default for the GUID entry is deleted, then one default with a fresh GUID is inserted per
    ''' submitted instance row. The delete and the inserts share one connection manager.
    ''' </summary>
    Private Sub UpdateAdvancedDefaults(p_modelState As ModelState)
        Dim projGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        Using cnx As Root.DAOCore.IConnectionManager = Root.DAOCore.DAOFactory.CreateGeneralConnectionManager()
            Me.DeleteCurrentDefaults(projGuid, cnx)

            ' An empty posted DataSet leaves the project with no defaults, since the delete has
            ' already run.
            Dim transfer As New CoreBase.DTO.Transfer.TransferFromDataSet(Of DTO.Table.SwitchSyncAdvancedInstance.DTOBasic)
            Dim lstAttrNew As List(Of DTO.Table.SwitchSyncAdvancedInstance.DTOBasic) = transfer.TransferFromDataSet(ds)
            Dim lstDefault As New List(Of DTO.Table.SwitchSyncAdvancedDefault.DTOBasic)

            Using insert As New Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.SwitchSyncAdvancedDefault.DTOBasic)(cnx)
                For Each x As DTO.Table.SwitchSyncAdvancedInstance.DTOBasic In lstAttrNew
                    Dim defaultItem As New DTO.Table.SwitchSyncAdvancedDefault.DTOBasic
                    defaultItem.GUID = Guid.NewGuid
                    defaultItem.SwitchSyncProjectGUID = projGuid
                    defaultItem.AdvancedSyncOption = x.AdvancedSyncOption

                    insert.Insert(defaultItem)
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds DELETE FROM SwitchSyncAdvancedDefault WHERE SwitchSyncProjectGUID = projectGuid on
    ''' the caller's connection; the guid goes in through AddSQLExpression with DbType.Guid rather
    ''' than as raw text.
    ''' </summary>
    Private Sub DeleteCurrentDefaults(projectGuid As Guid, cnx As Root.DAOCore.IConnectionManager)
        Dim cBld As Root.DAOCore.ICommandBuilder = cnx.CreateCommandBuilder()
        cBld.AddRawSQLText("DELETE FROM ")
        cBld.AddRawSQLText("SwitchSyncAdvancedDefault")
        cBld.AddRawSQLText(" WHERE ")
        cBld.AddSQLExpression("SwitchSyncProjectGUID", "=", projectGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = cBld.BuildDbCommand(True)
            cnx.ExecutionManager.ExecuteNonQuery(cmd)
        End Using
    End Sub

    ''' <summary>
    ''' A missing GUID entry converts to Guid.Empty through CType, so both a missing and an empty
    ''' GUID yield no parent search item; any other value defers to the base.
    ''' </summary>
    Friend Overrides Function DoList_GetParentGuidSearchItem(ByVal p_modelState As Utilities.ModelState, ByVal parentGuidFieldName As String) As Utilities.Search.Item
        Dim parentGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        If parentGuid = Guid.Empty Then Return Nothing

        Return MyBase.DoList_GetParentGuidSearchItem(p_modelState, parentGuidFieldName)
    End Function

    ''' <summary>
    ''' The base insert runs first; the new row's GUID and ScriptGUID are then read from the first
    ''' row of the first table.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        MyBase.DoInsert(p_modelState)

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim projGuid As Guid = GuidHelper.ObjectToGuid(ds.Tables(0).Rows(0)("GUID"))

        ' A row whose ScriptGUID GuidHelper treats as empty gets no script argument rows.
        If GuidHelper.IsGuidValueEmpty(ds.Tables(0).Rows(0)(Schema.SwitchSyncProject.Fields.ScriptGUID.ToString)) = True Then Return

        Dim templGuid As Guid = GuidHelper.ObjectToGuid(ds.Tables(0).Rows(0)(Schema.SwitchSyncProject.Fields.ScriptGUID.ToString))

        UpdateAssociatedScriptParameters(projGuid, templGuid)
    End Sub

    ''' <summary>
    ''' Compares the original and current ScriptGUID of the first row. When they differ, all
    ''' argument rows for the project are deleted through a SwitchSyncScriptArgs DELETE request and
    ''' regenerated for the new script, before the base update saves the row. The row needs an
    ''' original version: reading DataRowVersion.Original on an Added row throws.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Dim projGuid As Guid = GuidHelper.ObjectToGuid(row("GUID"))
        Dim originFileGuid As Guid = GuidHelper.ObjectToGuid(row(Schema.SwitchSyncProject.Fields.ScriptGUID.ToString, DataRowVersion.Original))
        Dim proposedFileGuid As Guid = GuidHelper.ObjectToGuid(row(Schema.SwitchSyncProject.Fields.ScriptGUID.ToString, DataRowVersion.Current))

        If originFileGuid <> proposedFileGuid Then
            Dim del As Utilities.ModelState = New Utilities.ModelState("SwitchSyncScriptArgs.DELETE")
            del.HashTable.Add("GUID", projGuid)
            Dim sda As New SwitchSyncScriptArgs()
            sda.ProcessRequest(del, m_UserPrivs)

            UpdateAssociatedScriptParameters(projGuid, proposedFileGuid)
        End If

        MyBase.DoUpdate(p_modelState)
    End Sub

    ''' <summary>
    ''' Adds the project's SwitchType to the hash table before the base select; Add throws if a
    ''' SwitchType entry already exists.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As ModelState)
        Dim projGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        p_modelState.HashTable.Add("SwitchType", GetSwitchTypeForProject(projGuid))
        MyBase.DoSelect(p_modelState)
    End Sub

    ''' <summary>
    ''' Single-column scalar query on SwitchSyncProject; if ExecuteScalar returns Nothing, CInt
    ''' gives 0, while a DBNull value makes CInt throw.
    ''' </summary>
    Private Function GetSwitchTypeForProject(proj As Guid) As Integer
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cb As New DAOHelper.DAOCommandBuilder(helper)
        cb.AddRawSQLText("SELECT " & Schema.SwitchSyncProject.Fields.SwitchType.ToString &
                         " FROM SwitchSyncProject WHERE ")
        cb.AddSQLExpression(Schema.SwitchSyncProject.Fields.GUID.ToString, "=", proj, DbType.Guid)

        Return CInt(helper.DB.ExecuteScalar(cb.BuildDbCommand(True)))
    End Function

    ''' <summary>
    ''' Reads the Action column and casts it to SwitchSyncAction; unlike GetSwitchTypeForProject, a
    ''' missing row or NULL raises ArgumentException instead of yielding a value.
    ''' </summary>
    Public Function GetProjectSyncAction(projectGuid As Guid) As DTO.Table.SwitchSyncProject.SwitchSyncAction
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cb As New DAOHelper.DAOCommandBuilder(helper)
        cb.AddRawSQLText("SELECT " & Schema.SwitchSyncProject.Fields.Action.ToString &
                         " FROM SwitchSyncProject WHERE ")
        cb.AddSQLExpression("GUID", "=", projectGuid, DbType.Guid)

        Dim retVal As Object = helper.DB.ExecuteScalar(cb.BuildDbCommand(True))
        If retVal Is Nothing OrElse retVal Is DBNull.Value Then Throw New ArgumentException("Unable to determine the sync action for this project")

        Return CType(retVal, DTO.Table.SwitchSyncProject.SwitchSyncAction)
    End Function


    ''' <summary>
    ''' Builds the script drop-down for a switch and returns it under the DataSet hash table key;
    ''' Add throws if that key is already present.
    ''' </summary>
    Private Sub Do_GetScriptDropDownForSwitch(p_modelState As ModelState)
        ' Neither key present is rejected up front; when both are present, SwitchType is used and
        ' SwitchGUID is ignored.
        If p_modelState.HashTable.Contains("SwitchGUID") = False AndAlso p_modelState.HashTable.Contains("SwitchType") = False Then
            Throw New NullReferenceException("Must pass in either a SwitchGUID or SwitchType")
        End If

        Dim switchType As Integer

        If p_modelState.HashTable.Contains("SwitchType") = True Then
            switchType = CType(p_modelState.HashTable("SwitchType"), Integer)
        Else
            Dim switchGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchGUID"))
            ' The looked-up type is stored back under SwitchType, so later steps of the same
            ' request can read it.
            switchType = Switch.DoGetSwitchType(switchGuid)
            p_modelState.HashTable.Add("SwitchType", switchType)
        End If

        Dim schemaDef As New Schema.SwitchSyncProject
        Dim ds As New DataSet
        ' A single-table DataSet named after the schema, holding only a ScriptGUID column, gives
        ' DropDowns a column to build against using the InsertUpdate display.
        ds.Tables.Add(schemaDef.TableName)
        ds.Tables(schemaDef.TableName).Columns.Add(Schema.SwitchSyncProject.Fields.ScriptGUID.ToString, GetType(Guid))

        Dim d As New DropDowns(ds, schemaDef.TableName, Me.m_UserPrivs, p_modelState)
        d.BuildDropDown("SwitchSyncProject.InsertUpdate", schemaDef, Nothing, Nothing, p_modelState, Nothing, False)

        p_modelState.HashTable.Add("DataSet", ds)

    End Sub

    ''' <summary>
    ''' Lists the script's parameters through a SwitchScriptParameter LIST request keyed by the
    ''' script GUID, then inserts one SwitchSyncScriptArgs row per parameter. Example: a script with
    ''' three parameters yields three argument rows for the project. Existing argument rows are not
    ''' removed here; DoUpdate deletes them first.
    ''' </summary>
    Private Sub UpdateAssociatedScriptParameters(projGuid As Guid, scriptGuid As Guid)
        Dim textCheck As New Utilities.ModelState("SwitchScriptParameter.LIST")
        textCheck.HashTable.Add("GUID", scriptGuid)
        Dim scriptParam As New SwitchScriptParameter
        scriptParam.ProcessRequest(textCheck, m_UserPrivs)
        Dim paramData As DataSet = CType(textCheck.HashTable("DataSet"), DataSet)
        Dim paramDataTable As DataTable = CommonSchema.Helpers.Utility.GetDataTableFromSchema(New CommonSchema.SwitchSyncScriptArgs, False, False)

        For i As Integer = 0 To paramData.Tables.Item(0).Rows.Count - 1 Step 1
            ' Values are positional: a fresh GUID, the project GUID and the parameter's text fill
            ' the schema-built table's first three columns in that order.
            paramDataTable.Rows.Add(Guid.NewGuid, projGuid, paramData.Tables.Item(0).Rows.Item(i).Item(CommonSchema.SwitchScriptParameter.Fields.text.ToString))
        Next

        Dim sda As New ModelState("SwitchSyncScriptArgs.INSERT")
        Dim update As DataSet = New DataSet
        update.Tables.Add(paramDataTable)
        sda.HashTable.Add("DataSet", update)
        Dim straMapper As New SwitchSyncScriptArgs()
        straMapper.ProcessRequest(sda, m_UserPrivs)
    End Sub
End Class
