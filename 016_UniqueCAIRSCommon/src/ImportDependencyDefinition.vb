' Import-screen metadata worked out from the schema of an import action: the action key's root
' names the schema class (Unique.CAIRS.Common.Schema.<root>, as ActionParser names the DAO), and
' that schema's fields say which columns offer a dropdown and which dropdowns are narrowed by other
' fields of the same record (DBField.SchemaRelateFilter naming the record's fields).

''' <summary>
''' Which fields of an import action depend on other fields of the record being imported.
''' </summary>
Public Class ImportDependencyDefinition

    ''' <summary>
    ''' The fields of the action's schema whose dropdown is filtered by other fields of the same
    ''' record, in schema order; Nothing when the action names no schema or no field depends on
    ''' another.
    ''' </summary>
    Public Shared Function GetActionDependencyFields(ByVal actionKey As String) As String()
        Dim fields As DBFieldCollection = GetActionFields(actionKey)
        If fields Is Nothing Then Return Nothing

        Dim names As New List(Of String)
        For Each fld As DBField In fields
            Dim filter As DBField.SchemaRelationshipFilter = fld.SchemaRelateFilter
            If filter Is Nothing OrElse filter.FilterFields Is Nothing Then Continue For
            For Each ff As DBField.FilterField In filter.FilterFields
                If Not String.IsNullOrEmpty(ff.EditFieldName) AndAlso FindField(fields, ff.EditFieldName) IsNot Nothing Then
                    names.Add(fld.PermName)
                    Exit For
                End If
            Next
        Next
        If names.Count = 0 Then Return Nothing
        Return names.ToArray
    End Function

    ''' <summary>The field collection of the schema the action key's root names; Nothing when there is none.</summary>
    Friend Shared Function GetActionFields(ByVal actionKey As String) As DBFieldCollection
        If String.IsNullOrEmpty(actionKey) Then Return Nothing
        Dim root As String = If(actionKey.Contains("."), Actions.ActionParser.GetRootAction(actionKey), actionKey)
        Dim schemaType As Type = GetType(ImportDependencyDefinition).Assembly.GetType("Unique.CAIRS.Common.Schema." & root, False, True)
        If schemaType Is Nothing OrElse Not GetType(IClsDataDefinition).IsAssignableFrom(schemaType) Then Return Nothing
        If schemaType.IsAbstract OrElse schemaType.GetConstructor(Type.EmptyTypes) Is Nothing Then Return Nothing
        Dim schema As IClsDataDefinition = DirectCast(Activator.CreateInstance(schemaType), IClsDataDefinition)
        Return schema.DataFields
    End Function

    Friend Shared Function FindField(ByVal fields As DBFieldCollection, ByVal columnName As String) As DBField
        For Each fld As DBField In fields
            If String.Equals(fld.PermName, columnName, StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(fld.NameInView, columnName, StringComparison.OrdinalIgnoreCase) Then Return fld
        Next
        Return Nothing
    End Function

#Region " Lookup queries of the dependency fields "

    ' How the import screens and the ImportDependencyQuery service look up the GUID of a dependency
    ' field (a field of the action's record whose relationship is narrowed by other fields of the
    ' record): the related table is queried for its key (Table.GUID, returned AS GUID), its first
    ' lookup field (the text the source data gives, the "translated" column) and one column per
    ' filter of the relationship. A filter on a column that is itself a key of another table is
    ' joined to that table and filtered by its first lookup field (a site name rather than a site
    ' GUID), so that source text can narrow the lookup. Each filter column is also a column of the
    ' import's dependency grid (GetDependencyFields), and names the field of the record whose
    ' mapped source column can give it instead (InternalDependencyLookup_GetColumnNameForLookupColumn).

    ''' <summary>One filter of a dependency field's lookup: the query column, the record field it stands for and the join it needs.</summary>
    Private Class LookupFilter
        Public QueryColumn As String
        Public EditFieldName As String
        Public JoinTable As String
        Public JoinLeft As String
        Public JoinRight As String
    End Class

    ''' <summary>The lookup of one dependency field.</summary>
    Private Class LookupDefinition
        Public FieldName As String
        Public Table As String
        Public KeyColumn As String
        Public TranslatedColumn As String
        Public Filters As New List(Of LookupFilter)
    End Class

    Private Shared ReadOnly m_lock As New Object
    ' By dependency field name: the definition of the action that named the field last.
    Private Shared ReadOnly m_definitions As New Dictionary(Of String, LookupDefinition)(StringComparer.OrdinalIgnoreCase)
    ' By action key: the definitions of the action's dependency fields, in schema order.
    Private Shared ReadOnly m_actionDefinitions As New Dictionary(Of String, List(Of LookupDefinition))(StringComparer.OrdinalIgnoreCase)
    Private Shared m_allActionsScanned As Boolean

    ''' <summary>The lookup of a relationship field: its related table, key and first lookup field; Nothing when the field has none.</summary>
    Private Shared Function BuildDefinition(ByVal fld As DBField, ByVal recordFields As DBFieldCollection) As LookupDefinition
        If fld Is Nothing Then Return Nothing
        Dim rel As SchemaRelationship = fld.Relationship
        If rel Is Nothing OrElse rel.RelatedSchema Is Nothing Then Return Nothing
        Dim translated As String = rel.CustomTranslatedFieldName
        If String.IsNullOrEmpty(translated) AndAlso rel.LookupFields IsNot Nothing AndAlso rel.LookupFields.Length > 0 Then translated = rel.LookupFields(0)
        If String.IsNullOrEmpty(translated) Then Return Nothing
        Dim def As New LookupDefinition With {.FieldName = fld.PermName, .Table = rel.RelatedTable,
            .KeyColumn = If(String.IsNullOrEmpty(rel.RelatedGUID), "GUID", rel.RelatedGUID), .TranslatedColumn = translated}

        Dim filter As SchemaRelationshipFilter = fld.SchemaRelateFilter
        If filter Is Nothing OrElse filter.FilterFields Is Nothing Then Return def
        Dim relatedFields As DBFieldCollection = rel.RelatedSchema.DataFields
        For Each ff As FilterField In filter.FilterFields
            If String.IsNullOrEmpty(ff.EditFieldName) OrElse FindField(recordFields, ff.EditFieldName) Is Nothing Then Continue For
            Dim dropdownColumn As String = If(String.IsNullOrEmpty(ff.DropdownFieldName), ff.EditFieldName, ff.DropdownFieldName)
            Dim lf As New LookupFilter With {.QueryColumn = dropdownColumn, .EditFieldName = ff.EditFieldName}
            Dim relatedField As DBField = If(relatedFields Is Nothing, Nothing, FindField(relatedFields, dropdownColumn))
            If relatedField IsNot Nothing AndAlso relatedField.Relationship IsNot Nothing AndAlso relatedField.Relationship.RelatedSchema IsNot Nothing AndAlso
               relatedField.Relationship.LookupFields IsNot Nothing AndAlso relatedField.Relationship.LookupFields.Length > 0 AndAlso
               Not String.Equals(relatedField.Relationship.RelatedTable, def.Table, StringComparison.OrdinalIgnoreCase) Then
                ' A key of another table: filter by that table's first lookup field.
                Dim joinRel As SchemaRelationship = relatedField.Relationship
                lf.QueryColumn = joinRel.LookupFields(0)
                lf.JoinTable = joinRel.RelatedTable
                lf.JoinLeft = def.Table & "." & relatedField.PermName
                lf.JoinRight = joinRel.RelatedTable & "." & If(String.IsNullOrEmpty(joinRel.RelatedGUID), "GUID", joinRel.RelatedGUID)
            End If
            If String.Equals(lf.QueryColumn, def.TranslatedColumn, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim queryColumn As String = lf.QueryColumn
            If def.Filters.Exists(Function(x) String.Equals(x.QueryColumn, queryColumn, StringComparison.OrdinalIgnoreCase)) Then Continue For
            def.Filters.Add(lf)
        Next
        Return def
    End Function

    ''' <summary>The definitions of the action's dependency fields (see GetActionDependencyFields); an empty list when it has none.</summary>
    Private Shared Function GetActionDefinitions(ByVal actionKey As String) As List(Of LookupDefinition)
        If String.IsNullOrEmpty(actionKey) Then Return New List(Of LookupDefinition)
        SyncLock m_lock
            Dim result As List(Of LookupDefinition) = Nothing
            If Not m_actionDefinitions.TryGetValue(actionKey, result) Then
                result = New List(Of LookupDefinition)
                Dim fields As DBFieldCollection = GetActionFields(actionKey)
                Dim names As String() = GetActionDependencyFields(actionKey)
                If fields IsNot Nothing AndAlso names IsNot Nothing Then
                    For Each name As String In names
                        Dim def As LookupDefinition = BuildDefinition(FindField(fields, name), fields)
                        If def IsNot Nothing Then result.Add(def)
                    Next
                End If
                m_actionDefinitions(actionKey) = result
            End If
            ' The action named last gives the definitions looked up by field name alone.
            For Each def As LookupDefinition In result
                m_definitions(def.FieldName) = def
            Next
            Return result
        End SyncLock
    End Function

    ''' <summary>The definition of a dependency field by its name: the one of the action that named it last, else that of the first import action that has it.</summary>
    Private Shared Function GetDefinition(ByVal dependencyField As String) As LookupDefinition
        If String.IsNullOrEmpty(dependencyField) Then Return Nothing
        SyncLock m_lock
            Dim def As LookupDefinition = Nothing
            If m_definitions.TryGetValue(dependencyField, def) Then Return def
            If Not m_allActionsScanned Then
                m_allActionsScanned = True
                Dim firstFound As New Dictionary(Of String, LookupDefinition)(StringComparer.OrdinalIgnoreCase)
                For Each actionKey As String In ImportActions.AllowedActions
                    For Each d As LookupDefinition In GetActionDefinitions(actionKey)
                        If Not firstFound.ContainsKey(d.FieldName) Then firstFound(d.FieldName) = d
                    Next
                Next
                For Each pair As KeyValuePair(Of String, LookupDefinition) In firstFound
                    m_definitions(pair.Key) = pair.Value
                Next
            End If
            If m_definitions.TryGetValue(dependencyField, def) Then Return def
            Return Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' The columns of the import's dependency grid for an action: one String() per text filter
    ''' column of its dependency fields' lookups ({name, caption}); Nothing when the action has none.
    ''' </summary>
    Public Shared Function GetDependencyFields(ByVal actionKey As String) As ArrayList
        Dim result As New ArrayList
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each def As LookupDefinition In GetActionDefinitions(actionKey)
            For Each lf As LookupFilter In def.Filters
                If lf.QueryColumn.EndsWith("GUID", StringComparison.OrdinalIgnoreCase) OrElse Not seen.Add(lf.QueryColumn) Then Continue For
                result.Add(New String() {lf.QueryColumn, StringManip.FormatVariableNameForDisplay(lf.QueryColumn)})
            Next
        Next
        If result.Count = 0 Then Return Nothing
        Return result
    End Function

    ''' <summary>True when the column is one of the action's dependency fields (its GUID is looked up through GetQuery_Fields).</summary>
    Public Shared Function IsDependentField(ByVal actionKey As String, ByVal columnName As String) As Boolean
        For Each def As LookupDefinition In GetActionDefinitions(actionKey)
            If String.Equals(def.FieldName, columnName, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>The column of a dependency field's lookup that holds the text the source data gives (the related table's first lookup field); the field's own name when it has no lookup.</summary>
    Public Shared Function GetTranslatedColumnName(ByVal dependencyField As String) As String
        Dim def As LookupDefinition = GetDefinition(dependencyField)
        If def Is Nothing Then Return dependencyField
        Return def.TranslatedColumn
    End Function

    ''' <summary>
    ''' The field of the action's record whose mapped source column gives the value of a lookup
    ''' filter column (for example the site field for a building's site name); Nothing when no
    ''' dependency field of the action filters by that column.
    ''' </summary>
    Public Shared Function InternalDependencyLookup_GetColumnNameForLookupColumn(ByVal actionKey As String, ByVal lookupColumn As String) As String
        For Each def As LookupDefinition In GetActionDefinitions(actionKey)
            For Each lf As LookupFilter In def.Filters
                If String.Equals(lf.QueryColumn, lookupColumn, StringComparison.OrdinalIgnoreCase) Then Return lf.EditFieldName
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>The columns a dependency field's lookup selects: the related key (Table.GUID), the translated column, then the filter columns; an empty array when the field has no lookup.</summary>
    Public Shared Function GetQuery_Fields(ByVal dependencyField As String) As String()
        Dim def As LookupDefinition = GetDefinition(dependencyField)
        If def Is Nothing Then Return New String() {}
        Dim result As New List(Of String)
        result.Add(def.Table & "." & def.KeyColumn)
        result.Add(def.TranslatedColumn)
        For Each lf As LookupFilter In def.Filters
            result.Add(lf.QueryColumn)
        Next
        Return result.ToArray
    End Function

    ''' <summary>The tables a dependency field's lookup reads: the related table, then the tables its filters join.</summary>
    Public Shared Function GetQuery_Tables(ByVal dependencyField As String) As String()
        Dim def As LookupDefinition = GetDefinition(dependencyField)
        If def Is Nothing Then Return New String() {}
        Dim result As New List(Of String)
        result.Add(def.Table)
        For Each lf As LookupFilter In def.Filters
            If lf.JoinTable IsNot Nothing AndAlso Not result.Contains(lf.JoinTable) Then result.Add(lf.JoinTable)
        Next
        Return result.ToArray
    End Function

    ''' <summary>The join conditions of the lookup's tables ({left, right} column pairs); Nothing when it reads one table.</summary>
    Public Shared Function GetQuery_JoinPairs(ByVal dependencyField As String) As ArrayList
        Dim def As LookupDefinition = GetDefinition(dependencyField)
        If def Is Nothing Then Return Nothing
        Dim result As New ArrayList
        Dim joined As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each lf As LookupFilter In def.Filters
            If lf.JoinTable Is Nothing OrElse Not joined.Add(lf.JoinTable) Then Continue For
            result.Add(New String() {lf.JoinLeft, lf.JoinRight})
        Next
        If result.Count = 0 Then Return Nothing
        Return result
    End Function

    ''' <summary>
    ''' A join list with explicit join types (first table, then {join type, table, left, right});
    ''' the lookups worked out from the schema join by WHERE pairs (GetQuery_JoinPairs), so there is none.
    ''' </summary>
    Public Shared Function GetQuery_JoinPairs_Complex(ByVal dependencyField As String) As ArrayList
        Return Nothing
    End Function

    ''' <summary>
    ''' Aliases for lookup columns whose query text is not a plain column name (query field to
    ''' alias). The lookups worked out from the schema select plain column names, so the table is
    ''' empty and a lookup of any field gives Nothing.
    ''' </summary>
    Public Shared Function GetQuery_CustomFields(ByVal actionKey As String, ByVal dependencyField As String) As Hashtable
        GetActionDefinitions(actionKey)
        Return New Hashtable(StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' A whole user-written lookup query for a dependency field of an action. The lookups worked
    ''' out from the schema are built from GetQuery_Fields/Tables/JoinPairs, so there is none.
    ''' </summary>
    Public Shared Function GetCustomQuery(ByVal actionKey As String, ByVal dependencyField As String, ByVal filterValues As String, ByVal withOrderBy As Boolean) As String
        Return Nothing
    End Function

#End Region

End Class

''' <summary>
''' Whether an import screen offers a dropdown for a column of an import action.
''' </summary>
Public Class ImportDropDown

    ''' <summary>
    ''' True when the action's schema gives the column a dropdown: a lookup relationship, a
    ''' dropdown manager or a custom dropdown.
    ''' </summary>
    Public Shared Function IsDropDownEnabled(ByVal actionType As String, ByVal columnName As String) As Boolean
        Dim fields As DBFieldCollection = ImportDependencyDefinition.GetActionFields(actionType)
        If fields Is Nothing Then Return False
        Dim fld As DBField = ImportDependencyDefinition.FindField(fields, columnName)
        If fld Is Nothing Then Return False
        Return fld.Relationship IsNot Nothing OrElse fld.DropdownManager IsNot Nothing OrElse fld.CustomDropDown
    End Function

End Class
