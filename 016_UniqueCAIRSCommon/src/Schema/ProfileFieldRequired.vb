' Defines the schema for per-profile rules that mark whether a field, together with a table name,
' is required. GetFields builds the columns once, including a version stamp column, and DBFields
' caches them. Unlike in the report tables, Fn builds names from the enum text without reading
' that cache. CreateTableConstraints allows one rule per profile, table and field, and
' CreateForeignKeyConstraints ties each rule to a Profile row without cascading.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class ProfileFieldRequired : Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' The TableName member has the same name as the TableName property. Code in this class
        ''' therefore qualifies the member as ProfileFieldRequired.Fields.TableName, and an
        ''' unqualified TableName means the property.
        ''' </summary>
        Public Enum Fields
            GUID
            ProfileGUID
            TableName
            FieldName
            Required
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New Meta.DBSchema.MetaSchemaProperties
            ' Returns the properties with nothing added, so no action class is attached, unlike
            ' the display report tables.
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
                .Add(New Utilities.DBField(TableName, ProfileFieldRequired.Fields.GUID.ToString, True, GetType(Guid)))
                .Add(New Utilities.DBField(TableName, ProfileFieldRequired.Fields.ProfileGUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "Profile associated to this customization."))
                .Add(New Utilities.DBField(TableName, ProfileFieldRequired.Fields.TableName.ToString, True, GetType(String), 255, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "Optional table associated to this customization."))
                .Add(New Utilities.DBField(TableName, ProfileFieldRequired.Fields.FieldName.ToString, True, GetType(String), 255, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "Required field associated to this customization."))
                .Add(New Utilities.DBField(TableName, ProfileFieldRequired.Fields.Required.ToString, True, GetType(Boolean), 0, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "Determines if this field is required."))
                ' The version stamp column is appended last and has no Fields member, so
                ' DBFieldItem cannot reach it by enum.
                .Add(Definition.General.VersionStamp.CreateField(TableName))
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
            ' Allows one rule per profile, table and field. A second row for the same profile with
            ' the same table and field names fails, even if its Required value differs.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(ProfileFieldRequired.Fields.ProfileGUID), Fn(ProfileFieldRequired.Fields.TableName), Fn(ProfileFieldRequired.Fields.FieldName)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(ProfileFieldRequired.Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Rule.None for both delete and update asks for no cascading, so rule rows are not
            ' removed or re-keyed along with their profile.
            Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileFieldRequired.Fields.ProfileGUID), System.Data.Rule.None, System.Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As ProfileFieldRequired.Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)

            End Get
        End Property

        Public Overloads Function Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            ' Uses the enum name itself: Fn(FieldName, True) gives the table name followed by
            ' ".FieldName". This agrees with DBFields only because GetFields registers each column
            ' under the same enum text.
            Dim ReturnValue As String = WhichField.ToString
            If IncludeTableInName Then
                ReturnValue = TableName & "." & ReturnValue
            End If
            Return ReturnValue
        End Function
        Public ReadOnly Property Description As String
            Get
                Return "Field customization by profile"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
