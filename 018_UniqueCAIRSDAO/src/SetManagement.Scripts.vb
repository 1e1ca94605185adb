Imports System.Data.Common
Imports Unique.Utilities

Partial Public Class SetManagement

    ''' <summary>
    ''' LIST.GETSCRIPTPARAMS: the switch scripts a change of a set runs, with their parameters, for
    ''' the set window's pending scripts (ScriptParameters.AddScriptToCollection). Reads
    ''' "SwitchGUID" (the switch, or the set whose switch is meant), "ScriptType" (the set
    ''' category), "RowState" (the change, SwitchScriptTableAssoc.DataRowState), "ScriptTableAssoc"
    ''' (the table the script is for), "CairsRelatedTable" and "CairsRelatedField" (the field that
    ''' changed) and "SearchItem" (a further condition on the scripts, or Nothing). Scripts of the
    ''' switch's type (or of any type) and of the set category (or of any) match. "ScriptStuff"
    ''' gets the tables SwitchScriptMain and SwitchScriptParameter (by SortPosition), with the
    ''' columns the window reads: a script's TableName, ScriptTableName, ScriptType (its row
    ''' state) and ScriptId; a parameter's TableName and ColumnName (the CAIRS field it is filled
    ''' from), Value (its default), Label and FieldLabel, FieldOriginal, ActiveInScript (filled
    ''' from the changed field, or required) and IsHidden (not active). No script: no "ScriptStuff".
    ''' </summary>
    Private Sub DoGetScriptParams(ByVal p_modelState As ModelState)
        Dim switchType As Object = GetSwitchTypeOfSwitchOrSet(GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchGUID")))
        Dim scriptTable As String = Convert.ToString(p_modelState.HashTable("ScriptTableAssoc"))
        Dim relatedTable As String = Convert.ToString(p_modelState.HashTable("CairsRelatedTable"))
        Dim relatedField As String = Convert.ToString(p_modelState.HashTable("CairsRelatedField"))

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT * FROM SwitchScriptMain WHERE ")
        b.AddSQLExpression(Schema.SwitchScriptMain.Fields.DataRowState.ToString, "=", CByte(p_modelState.HashTable("RowState")), DbType.Byte)
        b.AddRawSQLText(" AND ")
        b.AddSQLExpression(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable.ToString, "=", scriptTable, DbType.String)
        b.AddRawSQLText(" AND (SetCategory IS NULL OR ")
        b.AddSQLExpression(Schema.SwitchScriptMain.Fields.SetCategory.ToString, "=", Convert.ToInt32(p_modelState.HashTable("ScriptType")), DbType.Int32)
        b.AddRawSQLText(") AND (SwitchType IS NULL")
        If switchType IsNot Nothing Then
            b.AddRawSQLText(" OR ")
            b.AddSQLExpression(Schema.SwitchScriptMain.Fields.SwitchType.ToString, "=", switchType, DbType.Int32)
        End If
        b.AddRawSQLText(")")
        Dim searchItem As Search.Item = TryCast(p_modelState.HashTable("SearchItem"), Search.Item)
        If searchItem IsNot Nothing Then
            b.AddRawSQLText(" AND ")
            b.AddSQLExpression(searchItem)
        End If
        Dim scripts As DataTable
        Using cmd As DbCommand = b.BuildDbCommand(True)
            scripts = helper.DB.ExecuteDataSet(cmd).Tables(0).Copy()
        End Using
        If scripts.Rows.Count = 0 Then Return
        scripts.TableName = Schema.SwitchScriptMain.TblName
        scripts.Columns.Add(Schema.SwitchScriptMain.Fields.TableName.ToString, GetType(String))
        scripts.Columns.Add(Schema.SwitchScriptMain.Fields.ScriptTableName.ToString, GetType(String))
        scripts.Columns.Add(Schema.SwitchScriptMain.Fields.ScriptType.ToString, GetType(Integer))
        scripts.Columns.Add(Schema.SwitchScriptMain.Fields.ScriptId.ToString, GetType(Guid))
        For Each script As DataRow In scripts.Rows
            script(Schema.SwitchScriptMain.Fields.TableName.ToString) = script(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable.ToString)
            script(Schema.SwitchScriptMain.Fields.ScriptTableName.ToString) = scriptTable
            script(Schema.SwitchScriptMain.Fields.ScriptType.ToString) = script(Schema.SwitchScriptMain.Fields.DataRowState.ToString)
            script(Schema.SwitchScriptMain.Fields.ScriptId.ToString) = script(Schema.SwitchScriptMain.Fields.GUID.ToString)
        Next

        Dim parameters As DataTable = Nothing
        For Each script As DataRow In scripts.Rows
            Dim pb As New DAOHelper.DAOCommandBuilder(helper)
            pb.AddRawSQLText("SELECT * FROM SwitchScriptParameter WHERE ")
            pb.AddSQLExpression(Schema.SwitchScriptParameter.Fields.ScriptGUID.ToString, "=", script(Schema.SwitchScriptMain.Fields.GUID.ToString), DbType.Guid)
            pb.AddRawSQLText(" ORDER BY " & Schema.SwitchScriptParameter.Fields.SortPosition.ToString)
            Using cmd As DbCommand = pb.BuildDbCommand(True)
                Dim part As DataTable = helper.DB.ExecuteDataSet(cmd).Tables(0).Copy()
                If parameters Is Nothing Then parameters = part Else parameters.Merge(part)
            End Using
        Next
        parameters.TableName = Schema.SwitchScriptParameter.TblName
        For Each name As String In {"TableName", "ColumnName", "Value", "Label", "FieldLabel"}
            parameters.Columns.Add(name, GetType(String))
        Next
        For Each name As String In {"FieldOriginal", "ActiveInScript", "IsHidden"}
            parameters.Columns.Add(name, GetType(Boolean))
        Next
        For Each p As DataRow In parameters.Rows
            Dim table As String = Convert.ToString(p(Schema.SwitchScriptParameter.Fields.RelatedCAIRSTable.ToString))
            Dim field As String = Convert.ToString(p(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString))
            Dim label As String = Convert.ToString(p(Schema.SwitchScriptParameter.Fields.Parameter_Display_Name.ToString))
            If label = String.Empty Then label = Convert.ToString(p(Schema.SwitchScriptParameter.Fields.Parameter_Name.ToString))
            Dim active As Boolean = (String.Equals(table, relatedTable, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(field, relatedField, StringComparison.OrdinalIgnoreCase)) OrElse
                                    Not ConvHelper.TryBoolean(p(Schema.SwitchScriptParameter.Fields.IsOptional.ToString), False)
            p("TableName") = table
            p("ColumnName") = field
            p("Value") = p(Schema.SwitchScriptParameter.Fields.DefaultValue.ToString)
            p("Label") = label
            p("FieldLabel") = label
            p("FieldOriginal") = ConvHelper.TryBoolean(p(Schema.SwitchScriptParameter.Fields.Needs_Original_Value.ToString), False)
            p("ActiveInScript") = active
            p("IsHidden") = Not active
        Next
        Dim ds As New DataSet
        ds.Tables.Add(scripts)
        ds.Tables.Add(parameters)
        p_modelState.HashTable("ScriptStuff") = ds
    End Sub

    ''' <summary>The switch type of the switch switchOrSet, or of the switch of the set switchOrSet; Nothing when neither is found.</summary>
    Private Shared Function GetSwitchTypeOfSwitchOrSet(ByVal switchOrSet As Guid) As Object
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        For Each sqlText As String In {"SELECT Switch_Type FROM Switch WHERE ", "SELECT Switch.Switch_Type FROM Switch INNER JOIN SetMain ON SetMain.SwitchGUID = Switch.GUID WHERE "}
            Dim b As New DAOHelper.DAOCommandBuilder(helper)
            b.AddRawSQLText(sqlText)
            b.AddSQLExpression(If(sqlText.Contains("SetMain"), "SetMain.GUID", "GUID"), "=", switchOrSet, DbType.Guid)
            Using cmd As DbCommand = b.BuildDbCommand(True)
                Dim value As Object = helper.DB.ExecuteScalar(cmd)
                If value IsNot Nothing AndAlso value IsNot DBNull.Value Then Return Convert.ToInt32(value)
            End Using
        Next
        Return Nothing
    End Function

End Class
