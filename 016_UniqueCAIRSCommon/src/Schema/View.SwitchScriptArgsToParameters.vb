' Builds the SELECT text for a view that matches each script action argument association to the
' parameter of the same name in the same script, so that argument rows gain the parameter's
' SortPosition. GetFields lists six columns, and ViewFields caches them in a shared field.
' CreateViewSelectQueryText hands the cached columns to CreateSelectClause and then adds the join.
' Fn can qualify an alias with the view's name for use in queries over this view.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class SwitchScriptArgsToParameters
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Five columns come from the argument association table and SortPosition comes from the
        ''' parameter table. Each alias is a Fields enum name, and each column is typed as Guid,
        ''' String or Integer.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim fieldList As New DBFieldCollection
            Dim actionargschema As New SwitchScriptActionArgAssoc
            Dim script_parameters_schema As New SwitchScriptParameter

            fieldList.Add(New DBField(actionargschema.TableName, actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
            fieldList.Add(New DBField(actionargschema.TableName, actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.SwitchScriptActnAssocGUID), Fields.SwitchScriptActnAssocGUID.ToString, GetType(System.Guid)))
            fieldList.Add(New DBField(actionargschema.TableName, actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.ScriptGUID), Fields.ScriptGUID.ToString, GetType(System.Guid)))
            fieldList.Add(New DBField(actionargschema.TableName, actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.Parameter_Name), Fields.Parameter_Name.ToString, GetType(String)))
            fieldList.Add(New DBField(actionargschema.TableName, actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.Related_Field), Fields.Related_Field.ToString, GetType(String)))
            fieldList.Add(New DBField(script_parameters_schema.TableName, script_parameters_schema.Fn(SwitchScriptParameter.Fields.SortPosition), Fields.SortPosition.ToString, GetType(Integer)))

            Return fieldList
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New System.Text.StringBuilder(1024)

                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                sb.Append(FROM)

                Dim actionargschema As New SwitchScriptActionArgAssoc
                Dim script_parameters_schema As New SwitchScriptParameter

                ' The join needs both ScriptGUID and Parameter_Name to match. Matching on
                ' ScriptGUID alone would pair each argument with every parameter of its script and
                ' repeat the argument rows.
                sb.Append(actionargschema.TableName & INNERJOIN & script_parameters_schema.TableName & [ON] & actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.ScriptGUID, True))
                sb.Append(EQUAL & script_parameters_schema.Fn(SwitchScriptParameter.Fields.ScriptGUID, True) & [AND] & actionargschema.Fn(SwitchScriptActionArgAssoc.Fields.Parameter_Name, True))
                sb.Append(EQUAL & script_parameters_schema.Fn(SwitchScriptParameter.Fields.Parameter_Name, True))

                Return sb.ToString
            End Get

        End Property
        ''' <summary>
        ''' With includeViewName True, the alias is prefixed by fixed text rather than by ViewName;
        ''' Fn(Fields.ScriptGUID, True) gives "SwitchScriptArgsToParameters.ScriptGUID" and
        ''' Fn(Fields.ScriptGUID) gives "ScriptGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "SwitchScriptArgsToParameters" & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get

        End Property
        ''' <summary>
        ''' Builds the field list on first use and then returns the same Shared collection to every
        ''' instance and caller.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Private Shared m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Fetches one column by its enum name, filling the shared cache through ViewFields first
        ''' when it is still empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString())
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' GetFields registers only the first six members; the last five have no entry in this
        ''' view's field list.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchScriptActnAssocGUID
            ScriptGUID
            Parameter_Name
            Related_Field
            SortPosition
            SwitchScriptActionRDORDO_GUID
            Sequence
            ArgName
            SwitchGUID
            SwitchScriptActionArg_asGUID
        End Enum
    End Class


End Class

End Namespace
