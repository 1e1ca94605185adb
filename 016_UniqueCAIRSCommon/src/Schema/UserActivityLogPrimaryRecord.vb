' Defines the table that holds the primary field value of logged records, each row tied to an
' activity log entry through LogGUID. Columns are built on first access to DBFields and cached,
' and Fn reads PermName from that cache. Through the shared helpers other tables point at this
' table's GUID: GUIDRelationship supplies the column relationship and RelateToLogGUID adds the
' foreign key, as the field detail table does.
Imports System.Data.SqlTypes
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Imports System.Data

Namespace Schema
    Partial Public Class UserActivityLogPrimaryRecord
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Enum Fields
            GUID
            LogGUID
            Name_or_Number
        End Enum


#Region " Table Level Functions "

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            With GetMetaProperties
                .IsSystemTable = True
                .ActionClass.Add("Users")
            End With

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Builds three columns; LogGUID takes its relationship from
        ''' UserActivityLog.GUIDRelationship, and Name_or_Number is a string column given no length.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), _
                True, GetType(System.Guid)))

            m_DbFields.Add(New DBField(TableName, Fields.LogGUID.ToString(), _
                True, GetType(Guid), , DbFieldDefault.EMPTYSTRING, UserActivityLog.GUIDRelationship))

            ' Desc: change field size to nvarchar(max)
            m_DbFields.Add(New DBField(TableName, Fields.Name_or_Number.ToString(), _
                True, GetType(String), , DbFieldDefault.EMPTYSTRING _
                , , , , "Contains the primary field value of the record."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the columns on first access and returns the same cached collection after that.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Reads PermName through DBFieldItem, which builds the columns on first use;
        ''' IncludeTableInName puts TableName and a dot in front.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            SQLJoin = Fn(WhichField, True) & [Operator] & Value

        End Function

        ''' <summary>
        ''' Uses the default rules of UserActivityLog.RelateToLogGUID, while the detail table's link
        ''' to this table passes Rule.None.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) _
                Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' link to user activity log
            UserActivityLog.RelateToLogGUID(dsNew, Me.TableName, Fn(Fields.LogGUID))

        End Sub

        ''' <summary>
        ''' Unique constraint on GUID in the UserLogs file group, with no clustering option set
        ''' here, unlike the detail table's GUID constraint.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            Dim letheArguments As New BuildConstraintArgs
            With letheArguments
                .Table = dsNew.Tables(TableName)
                .SetFieldsToIndex(Fn(Fields.GUID))
                .FileGroup = "UserLogs"

            End With
            ADOMod.CreateUNIQUEConstraint(letheArguments)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' Uses the overload that takes the table and column names directly, so this call gives
            ' no file group or clustering option.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() _
                          {Fn(Fields.LogGUID)})

        End Sub

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property


        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the original primary field value of the Activity Log."
            End Get
        End Property
#End Region

#Region " CodeMod Helper UserActivityLogPrimaryRecord "

        ''' <summary>
        ''' Creates an instance only to read TableName and the GUID column name, then adds a foreign
        ''' key from the caller's column to that GUID; delete is Cascade unless the caller passes
        ''' another rule.
        ''' </summary>
        Friend Shared Sub RelateToLogGUID(ByVal p_dsNew As System.Data.DataSet _
                , ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String _
                , Optional ByVal DeleteRule As Rule = Rule.Cascade _
                , Optional ByVal UpdateRule As Rule = Rule.None)

            Dim obj As New UserActivityLogPrimaryRecord

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, obj.TableName _
                , p_FieldToRelate, obj.Fn(UserActivityLogPrimaryRecord.Fields.GUID), DeleteRule, , UpdateRule)

        End Sub
        ''' <summary>
        ''' Relationship on GUID paired with Name_or_Number; the detail table uses it for its
        ''' UserActivityLogPrimaryRecordGUID column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim obj As New UserActivityLogPrimaryRecord
            Return New DBField.SchemaRelationship(obj, UserActivityLogPrimaryRecord.Fields.GUID.ToString, New String() {UserActivityLogPrimaryRecord.Fields.Name_or_Number.ToString})
        End Function

#End Region

    End Class
End Namespace
