' Defines the schema of a view that pairs each circuit with its alternate names and its circuit
' type. The field list is built once and cached in m_DbFields. CreateViewSelectQueryText walks
' that same cached list to write the SELECT column list, so the SQL columns and the lookups
' through ViewFieldItem and Fn always name the same fields. GetMetaProperties registers the
' Circuit action class as aware of the view, which lets it serve as a dictionary definition.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class CircuitAlternateNameList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member's text is the view column name: GetFields registers every field under
        ''' Fields.X.ToString, and Fn and ViewFieldItem look fields up by that same text, so
        ''' renaming a member renames the column.
        ''' </summary>
        Shadows Enum Fields
            GUID
            Alternate_Name
            Circuit_Name
            Circuit_Type
            SiteGUID
        End Enum

        '---- [Meta Data is used to make this view available for use as a dictionary definition]
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            '---- Defined Objects that are aware of this view
            Properties.ActionClass.Add("Circuit")
            Return Properties
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(DatabaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim Circuit As New Circuit
                Dim CircuitType As New CircuitType
                Dim CircuitAlternateName As New CircuitAlternateName
                Dim Field As DBField
                Dim AppendComma As Boolean

                Dim SQL As New System.Text.StringBuilder(1024)
                SQL.Append("SELECT ")
                ' The AppendComma flag puts a comma before every field except the first, so three
                ' fields give "a,b,c" with no trailing comma before FROM.
                For Each Field In ViewFields
                    If AppendComma Then SQL.Append(",")
                    SQL.Append(Field.BuildFieldAsNameInViewFieldForSqlQuery(DatabaseType))
                    AppendComma=True
                Next
                SQL.Append(FROM)

                ' Both joins are inner joins, so a circuit with no alternate name row, or with no
                ' matching circuit type, does not appear in the view at all.
                SQL.Append(SQLInnerJoin(Circuit.TableName, Circuit.fn(Circuit.Fields.GUID), CircuitAlternateName.TableName, CircuitAlternateName.fn(CircuitAlternateName.Fields.CircuitGUID), True))
                SQL.Append(SQLInnerJoin(Circuit.TableName, Circuit.fn(Circuit.Fields.CircuitTypeGUID), CircuitType.TableName, CircuitType.fn(CircuitType.Fields.GUID), False))

                CreateViewSelectQueryText=SQL.ToString
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The field list is built on first access and then reused, so every later call
                ' returns the same collection.
                If m_DbFields Is Nothing Then m_DbFields=GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' GetFields assigns m_DbFields directly as well as returning it, so the cache is already
        ''' filled when the caller stores the result.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim Circuit As New Circuit
            Dim CircuitType As New CircuitType
            Dim CircuitAlternateName As New CircuitAlternateName
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Circuit.TableName, Circuit.fn(Circuit.Fields.GUID, False),                                    Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(CircuitAlternateName.TableName, CircuitAlternateName.fn(Unique.CAIRS.Common.Schema.CircuitAlternateName.Fields.Alternate_Name, False),                Fields.Alternate_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(Circuit.TableName, Circuit.fn(Circuit.Fields.Circuit_Name, False),                        Fields.Circuit_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(CircuitType.TableName, CircuitType.fn(CircuitType.Fields.Circuit_Type, False),                  Fields.Circuit_Type.ToString, GetType(String)))
            ' Unlike the other columns, SiteGUID also carries the relationship built by
            ' Site.GUIDRelationship, which links this column to the Site definition.
            m_DbFields.Add(New DBField(Circuit.Tablename, Circuit.fn(Circuit.Fields.SiteGUID, False), Fields.SiteGUID.ToString,       GetType(System.Guid), Site.GUIDRelationship(Nothing, False)))
            Return m_DbFields
        End Function
        Default Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                ' Reading ViewFields first makes sure the cache exists before the by-name lookup,
                ' whichever member is touched first.
                If IsNothing(m_DbFields) Then m_DbFields=ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

End Class
End Namespace
