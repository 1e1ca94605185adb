' Turns a user's free-text search into a tree of Search groups over the columns of a schema table.
' The full BuildCustomSearchGroup overload can first rewrite column captions, then parses the text
' against the schema and mirrors the parsed tree into a new AND root. Each parsed item becomes an
' OR group with one condition for every column that matches and is not hidden. Nested groups are
' rebuilt recursively with their original operators. Columns backed by a drop-down table are
' searched through that table's display values, and GetSchemaTableFromDisplayList can build the
' schema table from display fields.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports Unique.CAIRS.Common.SearchManagerHelper
Imports Unique.Utilities.Search
Imports Unique.Utilities

Namespace Helpers.DAOCore.Base.Display
    Public Class UserSearchTextParser

        Public Function BuildCustomSearchGroup(ByVal searchText As String, ByVal schemaDataTable As Data.DataTable, ByVal dsDropDowns As DataSet) As Utilities.Search.Group
            Return BuildCustomSearchGroup(searchText, schemaDataTable, dsDropDowns, Nothing)
        End Function

        Public Function BuildCustomSearchGroup(ByVal searchText As String, ByVal schemaDataTable As Data.DataTable) As Utilities.Search.Group
            Return BuildCustomSearchGroup(searchText, schemaDataTable, Nothing, Nothing)
        End Function

        ''' <summary>
        ''' A null dsDropDowns becomes an empty DataSet, so the drop-down lookup in BuildItem finds
        ''' no table for any column. Items are copied before nested groups, so the root lists the
        ''' item OR groups first and the nested groups after them.
        ''' </summary>
        Public Function BuildCustomSearchGroup(ByVal searchText As String, ByVal schemaDataTable As DataTable, ByVal dsDropDowns As DataSet, ByVal captionReplacementList As Generic.List(Of KeyValuePair(Of String, String))) As Utilities.Search.Group
            If dsDropDowns Is Nothing Then
                dsDropDowns = New DataSet
            End If
            Dim mainSearchGroup As New Unique.Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
            ' The captions are rewritten in place on the caller's table before anything else reads
            ' it. BuildItem compares search field names against these captions.
            If Not (captionReplacementList Is Nothing) Then
                ReplaceSearchListValues(schemaDataTable, captionReplacementList)
            End If

            Dim schemaList As New Unique.CAIRS.Common.SearchManagerHelper.SearchColumnList(schemaDataTable)
            Dim userSearchGroup As Group = Common.Display.Utilities.ParseSearchTextFromUser(searchText, schemaList)
            FillAllItems(userSearchGroup, mainSearchGroup, schemaDataTable, dsDropDowns)
            FillAllGroups(userSearchGroup, mainSearchGroup, schemaDataTable, dsDropDowns)
            Return mainSearchGroup
        End Function

        ''' <summary>
        ''' A caption is changed only when the column name contains the key and does not already
        ''' contain the value, ignoring case. For example, with the pair ("Cust", "Customer"),
        ''' column CustName with caption "Cust Name" becomes "Customer Name", while column
        ''' CustomerId is skipped. String.Replace itself is case-sensitive, so a caption that spells
        ''' the key in a different case stays unchanged. The same table instance is returned.
        ''' </summary>
        Public Shared Function ReplaceSearchListValues(ByVal schemaDataTable As DataTable, ByVal captionReplacementList As Generic.List(Of KeyValuePair(Of String, String))) As DataTable
            For Each field As DataColumn In schemaDataTable.Columns
                For Each captionUpdate As KeyValuePair(Of String, String) In captionReplacementList
                    If field.ColumnName.IndexOf(captionUpdate.Key, StringComparison.OrdinalIgnoreCase) >= 0 AndAlso _
                        field.ColumnName.IndexOf(captionUpdate.Value, StringComparison.OrdinalIgnoreCase) < 0 Then
                        field.Caption = field.Caption.Replace(captionUpdate.Key, captionUpdate.Value)
                    End If
                Next
            Next
            Return schemaDataTable
        End Function

        ''' <summary>
        ''' Each parsed item at this level adds at most one OR group to mainSearchGroup, through
        ''' BuildItem.
        ''' </summary>
        Private Sub FillAllItems(ByVal userSearchGroup As Utilities.Search.Group, ByVal mainSearchGroup As Utilities.Search.Group, ByVal schemaDataTable As DataTable, ByVal dsDropDowns As DataSet)
            For Each searchData As Search.Item In userSearchGroup.Items
                BuildItem(mainSearchGroup, searchData, schemaDataTable, dsDropDowns)
            Next
        End Sub

        ''' <summary>
        ''' The new group is attached to its parent before it is filled, and the recursion follows
        ''' the depth of the parsed tree.
        ''' </summary>
        Private Sub FillAllGroups(ByVal userSearchGroup As Utilities.Search.Group, ByVal mainSearchGroup As Utilities.Search.Group, ByVal schemaDataTable As DataTable, ByVal dsDropDowns As DataSet)
            For Each searchGroup As Search.Group In userSearchGroup.Groups
                Dim newGroup As New Unique.Utilities.Search.Group(searchGroup.SearchOperatorValue)
                mainSearchGroup.AddGroupToSearch(newGroup)
                FillAllItems(searchGroup, newGroup, schemaDataTable, dsDropDowns)
                FillAllGroups(searchGroup, newGroup, schemaDataTable, dsDropDowns)
            Next
        End Sub

        ''' <summary>
        ''' Builds one OR group holding a condition for each candidate column. The group is added to
        ''' mainSearchGroup only if it holds something, so a term that matches no searchable column
        ''' is dropped.
        ''' </summary>
        Private Sub BuildItem(ByVal mainSearchGroup As Utilities.Search.Group, ByVal searchData As Search.Item, ByVal schemaDataTable As DataTable, ByVal dsDropDowns As DataSet)
            Dim item As Search.Item
            Dim hiddenFieldGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
            For Each field As DataColumn In schemaDataTable.Columns
                ' With no field name, every column is a candidate. Otherwise the name must equal
                ' the column name, or the caption with spaces turned into underscores, ignoring
                ' case. For example, caption "Quote Number" matches the field name QUOTE_NUMBER.
                If (searchData.FieldName <> String.Empty AndAlso field.ColumnName.ToLower <> searchData.FieldName.ToLower) AndAlso (Replace(field.Caption.ToLower, Space(1), "_") <> searchData.FieldName.ToLower) Then
                    Continue For
                End If
                ' Columns flagged as invisible or as hidden in search are never searched, even
                ' when the user names them explicitly.
                If Unique.CoreBase.Binding.ADONet.Properties.HasIsHidden(field) AndAlso Common.Display.Properties.ColumnVisible(field, True) = False Then
                    Continue For
                End If
                If Common.Display.Properties.ColumnHiddenInSearch(field).GetValueOrDefault = True Then
                    Continue For
                End If
                If searchData.SearchOperator.Contains("IS") AndAlso searchData.ParameterValue Is DBNull.Value Then
                    'a unique special case here (for the way we do searchstext parsing)
                    'for operators of is empty and is not empty, the value will not get parsed to DBNull by the string parse method
                    'so we have to make the distinction here (that the user typed in EMPTY and we want a IS NULL search to work)
                    hiddenFieldGroup.AddItemToSearch(New Search.Item(field.ColumnName, searchData.SearchOperator, searchData.ParameterValue, DbType.String, ""))
                ElseIf field.DataType Is GetType(String) Then
                    ' String columns take this branch before the drop-down check, so a string
                    ' column that has a drop-down table is searched by its own text.
                    hiddenFieldGroup.AddGroupToSearch(Utilities.Search.SearchTypes.BuildStringSearchItem(field.ColumnName, searchData))
                ElseIf dsDropDowns.Tables.Contains(Common.Display.Properties.DropDownTableName(field.ColumnName)) Then
                    Dim dataTable As DataTable = dsDropDowns.Tables(Common.Display.Properties.DropDownTableName(field.ColumnName))
                    Dim stringSearchGroup As Search.Group = ManageGuidSearchField(dataTable, searchData, field)
                    If Not stringSearchGroup Is Nothing Then
                        hiddenFieldGroup.AddGroupToSearch(stringSearchGroup)
                    End If
                    Continue For
                ElseIf field.DataType Is GetType(Guid) Then
                    'this is a pick table.  We don't want to search anything PICKTABLE fields.  Its unlikely anyone will want to search assignmentGuid = "quote"!
                    Continue For
                ElseIf field.DataType Is GetType(DateTime) Then
                    Dim groupDateSearch As Utilities.Search.Group = Utilities.Search.SearchTypes.BuildDateSearchItem(field.ColumnName, searchData)
                    If (Not (groupDateSearch Is Nothing)) Then
                        hiddenFieldGroup.AddGroupToSearch(groupDateSearch)
                    End If
                ElseIf field.DataType Is GetType(Boolean) Then
                    item = Utilities.Search.SearchTypes.BuildBooleanSearchItem(field.ColumnName, searchData.ParameterValue.ToString)
                    If Not (item Is Nothing) Then
                        hiddenFieldGroup.AddItemToSearch(item)
                    End If
                Else
                    ' Any column type not handled above falls through to a numeric search, and its
                    ' result is added without a null check.
                    item = Utilities.Search.SearchTypes.BuildNumericSearchItem(field.ColumnName, searchData)
                    hiddenFieldGroup.AddItemToSearch(item)
                End If
            Next
            If hiddenFieldGroup.Items.Count > 0 Or hiddenFieldGroup.Groups.Count > 0 Then
                mainSearchGroup.AddGroupToSearch(hiddenFieldGroup)
            End If
        End Sub

        ''' <summary>
        ''' Finds the drop-down rows whose DataVALUE matches the search, then collects their
        ''' distinct ValueKEY values. It returns an OR of equality conditions on the original
        ''' column, typed as Guid, String or Int32 by that column's type. Because the keys come from
        ''' a Hashtable, the order of the conditions is not defined.
        ''' </summary>
        Private Function ManageGuidSearchField(ByVal dtDrop As DataTable, ByVal searchData As Search.Item, ByVal originalField As DataColumn) As Utilities.Search.Group
            Dim testField As DataColumn = dtDrop.Columns.Item("DataVALUE")
            Dim guidField As DataColumn = dtDrop.Columns.Item("ValueKEY")
            Dim uniqueList As New Hashtable
            Dim searchString As String
            searchString = Search.SearchTypes.GetDataColumnSearchString(testField, searchData)
            ' DataTable.Select applies the generated filter expression to the in-memory drop-down
            ' rows, not to the database.
            Dim rows As DataRow() = dtDrop.Select(searchString)
            If rows.Length > 0 Then
                For Each row As DataRow In rows
                    Dim ID As Object = row.Item(guidField)
                    If Not uniqueList.Contains(ID) Then
                        uniqueList.Add(ID, ID)
                    End If
                Next
            End If

            Dim dataValueSearchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
            If originalField.DataType Is GetType(Guid) Then
                For Each kvp As DictionaryEntry In uniqueList
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", kvp.Value, DbType.Guid, ""))
                Next
            ElseIf originalField.DataType Is GetType(String) Then
                For Each kvp As DictionaryEntry In uniqueList
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", kvp.Value, DbType.String, ""))
                Next
            Else
                For Each kvp As DictionaryEntry In uniqueList
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", kvp.Value, DbType.Int32, ""))
                Next
            End If

            If dataValueSearchGroup.Items.Count > 0 Then
                Return dataValueSearchGroup
            ElseIf searchData.FieldName <> String.Empty Then
                'modify code (very unusual) to recognize that the column is being asked for specifically.  meaning... the column name is present in the search text.
                'for example... DotLineItemQuoteReferenceNumber = unknown
                'in this case, we're not allowed to assume that the user means the data value at all.  IE: not delimite to just DataValue.
                If originalField.DataType Is GetType(Guid) Then
                    ' A freshly generated Guid in practice equals no stored key, so the explicitly
                    ' named column matches no rows. This avoids falling back to no filter.
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", Guid.NewGuid, DbType.Guid, ""))
                ElseIf originalField.DataType Is GetType(String) Then
                    ' Requiring the column to equal both "A" and "B" can never be true for one
                    ' row, so this group matches nothing. The integer branch below does the same
                    ' with 0 and 1.
                    dataValueSearchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", "A", DbType.String, ""))
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", "B", DbType.String, ""))
                Else
                    'integer
                    dataValueSearchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", 0, DbType.Int32, ""))
                    dataValueSearchGroup.AddItemToSearch(New Search.Item(originalField.ColumnName, "=", 1, DbType.Int32, ""))
                End If
                Return dataValueSearchGroup
            Else
                'better not to adjust value, for example the status group on EN73 screen is just a visible filter around the GUID field
                '  this way, we just prevent a lot of records  (instead of all) right here
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Each display field becomes one column, named by FieldExpression and typed by
        ''' SystemDataType. When NameAs is empty, the caption keeps the default DataColumn caption,
        ''' which is the column name. The visibility flag set here is what BuildItem later checks.
        ''' Two fields with the same FieldExpression would make Columns.Add throw.
        ''' </summary>
        Public Function GetSchemaTableFromDisplayList(ByVal lstDisplay As List(Of IDisplayField)) As Data.DataTable
            Dim schemaTable As New Data.DataTable
            For Each displayField As IDisplayField In lstDisplay
                Dim newColumn As New Data.DataColumn(displayField.FieldExpression, displayField.SystemDataType)
                If displayField.NameAs <> String.Empty Then
                    newColumn.Caption = displayField.NameAs
                End If
                Common.Display.Properties.ColumnVisible(newColumn, True) = displayField.UserVisible
                schemaTable.Columns.Add(newColumn)
            Next
            Return schemaTable
        End Function
    End Class
End Namespace
