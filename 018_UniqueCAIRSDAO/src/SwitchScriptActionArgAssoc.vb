' Data-access class for the arguments that a switch–script association passes to the script's
' parameters. After the normal list, DoList brings the listed arguments into line with the
' script's parameters, which it gets by running a SwitchScriptParameter list request. Parameters
' without an argument row get a new row, and argument rows whose parameter no longer exists are
' deleted. If anything changed, the DataSet is saved through DoUpdate and the record count is
' refreshed.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Extensions

Public Class SwitchScriptActionArgAssoc
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper

        Dim mySettings As New DAOBaseHelper(New Actions.SwitchScriptActionArgAssoc, _
                "SwitchScriptActionArgAssoc")
        Dim argsSchema As New View.SwitchScriptArgsToParameters
        mySettings.SourceSchema = argsSchema


        mySettings.Displays.InsertUpdate = "SwitchScriptArgsToParameters.InsertUpdate"
        mySettings.Displays.List = "SwitchScriptArgsToParameters.List"
        ' Argument rows belong to a switch–script action association and are ordered by their
        ' parameter's sort position.
        mySettings.ParentGuidFieldName = argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.SwitchScriptActnAssocGUID)
        mySettings.PrimarySortField = argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.SortPosition)
        Return mySettings

    End Function
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)

        ' The base list must run first, because it puts into the model state the DataSet that the
        ' synchronisation below reads and edits. Without a ScriptGUID only this plain list is
        ' returned.
        MyBase.DoList(p_modelState)
        If p_modelState.HashTable("ScriptGUID") Is Nothing Then Exit Sub
        Dim argsSchema As View.SwitchScriptArgsToParameters = DirectCast(m_settings.SourceSchema, View.SwitchScriptArgsToParameters)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt_ScriptArgs As DataTable = ds.Tables(argsSchema.ViewName)


        Dim ScriptGUID As Guid = CType(p_modelState.HashTable("ScriptGUID"), Guid)

        ' A separate ModelState drives the parameter list, so the caller's keys and DataSet are
        ' left untouched. The parameters are read back from its DataSet under the parameter table
        ' name.
        Dim pms As New ModelState("SwitchScriptParameter.LIST")
        pms.HashTable("GUID") = ScriptGUID
        Dim parameters As New SwitchScriptParameter
        parameters.ProcessRequest(pms, m_UserPrivs)

        Dim schemaParameters As New Schema.SwitchScriptParameter
        Dim dsSource As DataSet = DirectCast(pms.HashTable("DataSet"), DataSet)
        Dim dt_scriptParameters As DataTable = dsSource.Tables(schemaParameters.TableName)



        ' The request's GUID is the parent association, and it is written into each new argument
        ' row.
        Dim switchScriptGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim performUpdate As Boolean = False
        For Each dr As DataRow In dt_scriptParameters.Rows
            Dim argName As String = CStr(dr(schemaParameters.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name)))
            ' Matching is by parameter name only, so an existing argument whose sort position
            ' differs from its parameter's is left unchanged.
            Dim drArg() As DataRow = dt_ScriptArgs.Select(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.Parameter_Name) + "='" + argName + "'")
            If drArg.Length < 1 Then
                performUpdate = True
                ' A new row copies the parameter's sort position and gets a fresh GUID of its own.
                Dim sortPosition As Object = dr(schemaParameters.Fn(Schema.SwitchScriptParameter.Fields.SortPosition))
                ' the arg is not in the table, so add it.
                Dim drScriptArg As DataRow = dt_ScriptArgs.NewRow
                drScriptArg(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.GUID)) = Guid.NewGuid
                drScriptArg(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.SwitchScriptActnAssocGUID)) = switchScriptGUID
                drScriptArg(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.ScriptGUID)) = ScriptGUID
                drScriptArg(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.Parameter_Name)) = argName
                drScriptArg(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.SortPosition)) = sortPosition
                dt_ScriptArgs.Rows.Add(drScriptArg)
            End If
        Next
        ' Delete All Rows that are missing from the Source
        For idx As Integer = dt_ScriptArgs.Rows.Count - 1 To 0 Step -1
            ' The loop runs from the last index down so that removing a row keeps the remaining
            ' indexes valid. Rows added above always match a parameter, so only loaded rows are
            ' deleted here.
            With dt_ScriptArgs.Rows(idx)
                Dim argName As String = CStr(.Item(argsSchema.Fn(View.SwitchScriptArgsToParameters.Fields.Parameter_Name)))

                Dim sourceInStore() As DataRow = dt_scriptParameters.Select( _
                    schemaParameters.Fn(Schema.SwitchScriptParameter.Fields.Parameter_Name) + "='" + argName + "'")
                ' IF the Source does not have this item, remove it.
                If sourceInStore.Length < 1 Then
                    performUpdate = True
                    .Delete()
                End If
            End With
        Next
        ' So any that were added or removed now need to be updated within the table
        If performUpdate Then
            ' The save goes through a separate UPDATE model state that carries the same DataSet.
            ' AcceptChanges follows so that the saved additions and deletions are no longer
            ' pending.
            Dim pmsUpdate As New ModelState("SwitchScriptActionArgAssoc.UPDATE")
            pmsUpdate.HashTable("DataSet") = ds
            DoUpdate(pmsUpdate)
            ds.AcceptChanges()
            ' The count is taken after AcceptChanges, which drops deleted rows, so it matches the
            ' rows now shown.
            p_modelState.HashTable("LoadOnDemand_RecordCount") = _
                ds.Tables(argsSchema.ViewName).Rows.Count
        End If
    End Sub
    Protected Overrides Sub DoUpdate(p_modelState As ModelState)

        ' Both ordinary updates and the synchronisation save in DoList come through here.
        MyBase.DoUpdate_UpdateData(p_modelState, True)

    End Sub


End Class
