Imports Unique.Utilities

Namespace Schema
Partial Public Class AccountStatusChangeType
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Metaschema"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New Meta.DBSchema.MetaSchemaProperties
        ret.ActionClass.Add("BillingAccount")
        Return ret
    End Function
#End Region

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            ' TblName is Shared so that RelateToGUID can use it without an instance.
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NEWGUID))
        ' Required, up to 80 characters, with no generated default.
        m_DbFields.Add(New DBField(TableName, Fields.Status_Change_Type.ToString, True, GetType(String), 80, DbFieldDefault.USERDEFINED, , , , "Indicates the type of status change when an account status is changed."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built once and cached, so all callers share the same field collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get

    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Unique constraints for GUID
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(AccountStatusChangeType.Fields.GUID)})
        'Unique constraints for Status Change Type
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Status_Change_Type)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'Not required to create any indexes now; Since the new Account Statuse Change type lookup table has GUID as primary key.
    End Sub

#Region "Fields"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As AccountStatusChangeType.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As AccountStatusChangeType.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmpStr As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then tmpStr = String.Concat(TableName, ".", tmpStr)
            Return tmpStr
        End Get
    End Property
#End Region

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return String.Concat(Me.Fn(WhichField, True), [Operator], Value)
    End Function

#Region "Schema Vars"
    Public ReadOnly Property Description As String
        Get
            Return "Provides a list of account status change types when changing the account status."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Relationships"
    ''' <summary>
    ''' Create a schema relationship from this table. Other classes should call this classes' write to db functions to properly
    ''' create relationships to this table in the database. This allows encapsulation of the actual specifics in this schema file.
    ''' </summary>
    ''' <param name="p_dsNew">Reference to the dataset object to create the relationship within.</param>
    ''' <param name="p_TableToRelate">The table to be related to this one.</param>
    ''' <param name="p_FieldToRelate">The field to be related to this tables' primary key.</param>
    ''' <param name="DeleteRule">What to do on a delete.</param>
    ''' <param name="UpdateRule">What to do on an update.</param>
    ''' <remarks>In general, the DeleteRule and UpdateRule parameters should be set the same as either CASCADE, or NONE. This
    ''' avoids update/delete models that split between the types of actions. For the fields that can be set NULL, SET NULL may be 
    ''' appropriate, however for all other cases, setting CASCADE or NONE will usually avoid unexpected loss of data as this Schema 
    ''' table is not an always used table.</remarks>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet,
                                           ByVal p_TableToRelate As String,
                                           ByVal p_FieldToRelate As String,
                                           ByVal DeleteRule As Data.Rule,
                                           ByVal UpdateRule As Data.Rule)
        ' This method is Shared, so it names the key with Fields.GUID.ToString() instead of the
        ' instance Fn. That assumes the key column's name is the enum name, as GetFields sets it.
        ' Callers choose the rules; AccountStatusManagement passes None for both.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TblName, p_FieldToRelate, Fields.GUID.ToString(), DeleteRule, "", UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional ByVal customTranslatedFieldName As String = Nothing) As DBField.SchemaRelationship
        Dim tmpSchema As New AccountStatusChangeType
        ' limitDropdownResults defaults to True and is passed straight through. The dropdown shows
        ' the Status_Change_Type text for each GUID.
        Dim tmpRel As New DBField.SchemaRelationship(tmpSchema, Fields.GUID.ToString(), limitDropdownResults, New String() {Fields.Status_Change_Type.ToString()})
        ' Nothing leaves the relationship's own translated name in place; only a supplied name
        ' overrides it.
        If customTranslatedFieldName <> Nothing Then tmpRel.CustomTranslatedFieldName = customTranslatedFieldName
        Return tmpRel
    End Function
#End Region
    Public Enum Fields
        GUID
        Status_Change_Type
    End Enum
End Class
End Namespace
