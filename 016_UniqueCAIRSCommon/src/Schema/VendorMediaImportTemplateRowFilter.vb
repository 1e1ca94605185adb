' Defines the schema for filters that decide which imported rows are kept. Each filter names a
' template column, a search type, a value and an optional end value, whether matches are excluded,
' and an order of execution. Field definitions are built into m_DbFields on the first read of
' DBFields, and Fn, DBFieldItem and SQLJoin resolve names through that collection. The column
' reference reuses GUIDRelationship and DropdownColumn from VendorMediaImportTemplateColumn. As a
' result, the picker lists only the columns of the current template, ordered by import index.
' RelateToGuid lets other tables reference a filter's GUID.
Namespace Schema
#Region "Database Table: VendorMediaImportTemplateRowFilters"

    Partial Public Class VendorMediaImportTemplateRowFilter
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim MetaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
            MetaProp.ActionClass.Add("BillingAccount")
            MetaProp.ActionClass.Add("VendorInvoice")
            Return MetaProp
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Shown under the translated name "Search_Column" with the column's import name,
            ' alternate name and index. Choices come from DropdownColumn, filtered to the record's
            ' template.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.VendorMediaImportTemplateColumnGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.empty, VendorMediaImportTemplateColumn.GUIDRelationship("Search_Column"), , , "The column to filter.", , New VendorMediaImportTemplateColumn.DropdownColumn()))
            ' Stored as a Byte, with its choices supplied by DropDownSearchType.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Search_Type.ToString, True, GetType(Byte), , Utilities.DbFieldDefault.empty, , , , "The type of filter to apply.", , New Unique.Utilities.Search.SearchTypes.DropDownSearchType()))

            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Value.ToString, False, GetType(String), 250, Utilities.DbFieldDefault.empty, , , , "The value that the column's data is filtered against based on the search type."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.End_Value.ToString, False, GetType(String), 250, Utilities.DbFieldDefault.empty, , , , "Used in a Between search type to specify the end value of the search."))
            ' Required, and defaults to false through DbFieldDefault.I_False, so a filter includes
            ' its matches unless set otherwise.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Exclude_Matches.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.I_False, , , , "If True, any row that matches this value will be discarded.  If False, the row will be included in the import."))
            ' Nullable Int16; nothing in this class makes the order unique within a column.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Order_Of_Execution.ToString, False, GetType(Int16), , Utilities.DbFieldDefault.empty, , , , "The order in which filters are run against the data.  Once a row meets any of the search criteria, no more criteria will be checked for that row."))

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' Built once on first read, then reused.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Only GUID is unique, so several filters may share one column and even the same
            ' execution order.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Deleting or updating a template column cascades to its filters. Combined with the
            ' template-to-column cascade, removing a template also removes its columns' filters in
            ' the DataSet's relations.
            VendorMediaImportTemplateColumn.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportTemplateColumnGUID), Rule.Cascade, Rule.Cascade)


        End Sub


        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A composite index with the column GUID first and then the execution order, so
            ' filters for one column can be read in order.
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.VendorMediaImportTemplateColumnGUID), Fn(Fields.Order_Of_Execution)})
        End Sub

        ''' <summary>
        ''' Default property that looks up a DBField by the enum member's name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField

            Get
                Return Me.DBFields(WhichField.ToString)
            End Get

        End Property

        ''' <summary>
        ''' Returns the field's PermName, prefixed by the table name and a dot when
        ''' IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    FieldName = Me.TableName & "." & FieldName
                End If

                Return FieldName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the qualified name, the operator and the value exactly as given. For
        ''' example, (Fields.Value, " = ", "'x'") gives "Table.Value = 'x'", using the PermName.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            SQLJoin = Fn(WhichField, True) & [Operator] & Value

        End Function
        Public ReadOnly Property Description As String
            Get
                Return "Allows imported data to be filtered.  If any filters exist for a template then only items that meet the filter criteria are imported."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overloads Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' A new instance supplies this table's name and GUID column. The foreign key runs from
            ' the caller's field in p_TableToRelate to that GUID.
            Dim ClsTable As New VendorMediaImportTemplateRowFilter
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ClsTable.TableName, p_RelatedGuidFieldName, ClsTable.Fn(VendorMediaImportTemplateRowFilter.Fields.GUID), DeleteRule, String.Empty, UpdateRule)
        End Sub
        ''' <summary>
        ''' Member names serve as field names through ToString, so renaming one changes the field it
        ''' resolves to.
        ''' </summary>
        Public Enum Fields
            GUID
            VendorMediaImportTemplateColumnGUID
            Search_Type
            Value
            End_Value
            Exclude_Matches
            Order_Of_Execution
        End Enum
    End Class

#End Region

End Namespace
