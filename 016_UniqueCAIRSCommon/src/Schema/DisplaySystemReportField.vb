' Defines the schema for rows that list, for each system report group, the fields a report shows
' and the order they appear in. GetFields builds the column list once, and DBFields caches it;
' DBFieldItem and Fn then look up columns in that cache by enum name. The Create methods read
' these names to add constraints to the DataSet table found under TableName: a unique GUID, a
' unique group and field-name pair, a cascading link to DisplaySystemReportGroup, and an index for
' ordered reads.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class DisplaySystemReportField : Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' The member names are also the column names. GetFields registers each column under its
        ''' ToString, and DBFieldItem looks it up the same way, so renaming a member renames the
        ''' column.
        ''' </summary>
        Public Enum Fields
            GUID
            DisplaySystemReportGroupGUID
            Sort
            Field_Name
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New Meta.DBSchema.MetaSchemaProperties
            With p
                .ActionClass.Add("SystemSettings")
            End With
            Return p
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Utilities.DBField(TableName, DisplaySystemReportField.Fields.GUID.ToString, True, GetType(Guid)))
                .Add(New Utilities.DBField(TableName, DisplaySystemReportField.Fields.DisplaySystemReportGroupGUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "Reference to the system report group that this field is a part of."))
                .Add(New Utilities.DBField(TableName, DisplaySystemReportField.Fields.Sort.ToString, True, GetType(Short), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "The order in which fields are displayed."))
                .Add(New Utilities.DBField(TableName, DisplaySystemReportField.Fields.Field_Name.ToString, True, GetType(String), 256, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "The name of the field being reported on."))

            End With
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' These are two separate unique rules. GUID alone identifies a row, and a field name
            ' may appear only once within a group: adding Amount twice to one group breaks the
            ' second rule, but the same name under another group is allowed.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.DisplaySystemReportGroupGUID), Fn(Fields.Field_Name)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Links DisplaySystemReportGroupGUID to the group table's GUID with Cascade for both
            ' delete and update, so removing or re-keying a group removes or re-keys its fields.
            DisplaySystemReportGroup.RelateToGUID(dsNew, TableName, Fn(Fields.DisplaySystemReportGroupGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique and leads with the group and then Sort, which suits reading
            ' one group's fields in display order. Sort may repeat within a group, because only
            ' group plus name must be unique.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DisplaySystemReportGroupGUID), Fn(Fields.Sort), Fn(Fields.Field_Name)})
        End Sub

        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As DisplaySystemReportField.Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)

            End Get
        End Property

        Public Overloads Function Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Dim ReturnValue As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                ReturnValue = TableName & "." & ReturnValue
            End If
            Return ReturnValue
        End Function

        ''' <summary>
        ''' Joins the qualified column name, the operator and the value with no spaces added. For
        ''' example, Sort with "=" and "3" gives the table name followed by ".Sort=3", so callers
        ''' must supply any spacing and quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As DisplaySystemReportField.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
