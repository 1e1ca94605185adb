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
