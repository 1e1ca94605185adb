Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' Associates collected raw records to any other record in the system.
''' </summary>
Public Class CollectRecordAssociation
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "METADATA PROPERTIES"

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objMetaProps = New MetaSchemaProperties()

        ' The action class is stored as the enum member's name, so renaming it changes the stored
        ' text.
        objMetaProps.ActionClass.Add(CollectRecordAssociation.ACTIONS.CollectSource.ToString)

        Return objMetaProps
    End Function

#End Region

#Region "TABLE NAME"

    ''' <summary>
    ''' Returns the name of this table.
    ''' </summary>
    ''' <remarks>Must equal the name of the class.</remarks>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Defines the name of this table.
    ''' </summary>
    ''' <remarks>Must equal the name of the class.</remarks>
    Public Shared ReadOnly TblName As String = GetType(CollectRecordAssociation).Name

#End Region

#Region "FIELDS"

    ''' <summary>
    ''' Returns the database table field.
    ''' </summary>
    ''' <param name="WhichField">The database field for which to return the value.</param>
    ''' <value>Value of the database field.</value>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The lookup uses the enum member's name, which must match the name registered in
            ' GetFields.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field name with the table name prefix.
    ''' </summary>
    ''' <param name="WhichField">The database field that you need to get the name of.</param>
    ''' <returns>The field name.</returns>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Example: Fn(Fields.SystemRecordGUID, True) returns
            ' "CollectRecordAssociation.SystemRecordGUID".
            Dim strFieldName As String
            strFieldName = WhichField.ToString
            If IncludeTableInName = True Then strFieldName = TableName & "." & strFieldName
            Return strFieldName
        End Get
    End Property

    ''' <summary>
    ''' Table field names.
    ''' </summary>
    ''' <remarks>Must match the field names in the database table exactly.</remarks>
    Enum Fields
        GUID
        ''' <summary>
        ''' Reference to the collected record.
        ''' </summary>
        CollectRecordGUID
        ''' <summary>
        ''' Reference to any other record in the system.  This record has no foreign key relationship.
        ''' </summary>
        SystemRecordGUID
    End Enum

    ''' <summary>
    ''' Updates the collection with information from the database fields table.
    ''' </summary>
    ''' <remarks>Is called if needed by the <see cref="DBFields"></see> property.</remarks>
    Private Function GetFields() As DBFieldCollection
        ' SystemRecordGUID is given no relationship and no foreign key. It can point at a row in
        ' any table, and nothing checks that the row exists or removes the association when that
        ' row goes.
        m_DbFields = New DBFieldCollection

        'Add a field for the Guid column.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Guid))

        'Add a field for the CollectRecordGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.CollectRecordGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, , , , "Reference to the collected record."))

        'Add a field for the SystemRecordGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.SystemRecordGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, , , , "Reference to any other record in the system.  This record has no foreign key relationship."))

        Return m_DbFields

    End Function

    Dim m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The field list is built once per instance on first read and then reused.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property


#End Region

#Region "RELATIONSHIPS"

    ''' <summary>
    ''' Contains all of the fields which make up the table's primary key.
    ''' </summary>
    Enum PrimaryKeyFields
        GUID
    End Enum

#End Region

#Region "SCHEMA CREATION"

    ''' <summary>
    ''' PrimaryKeyFields.GUID converts to Fields.GUID through their shared value 0. The unique
    ''' constraint on CollectRecordGUID alone means a collected record links to at most one system
    ''' record. Associating it with a second record is rejected.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Create the unique constaint (primary key) for the table.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(PrimaryKeyFields.GUID))

        'Each collected record can only be associated once.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CollectRecordGUID))
    End Sub

    ''' <summary>
    ''' Deletes and key changes on the raw record carry through to this row, so no association
    ''' outlives its raw record.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'When the parent collected raw record is deleted automatically delete this record.
        'The cascading relationship is also needed on the update action.
        CollectRawRecord.RelateToGUID(dsNew, TableName, Fn(Fields.CollectRecordGUID), DeleteRule:=Rule.Cascade, UpdateRule:=Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' SystemRecordGUID has no constraint of its own, so this index serves lookups that start
        ' from the other record.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SystemRecordGUID))
    End Sub

#End Region

#Region "ACTIONS"

    ''' <summary>
    ''' Action name constants.
    ''' </summary>
    ''' <remarks>Limited to 255 characters.</remarks>
    Public Enum ACTIONS
        CollectSource
    End Enum

#End Region

#Region "RECORD EVENTS"

#End Region

#Region "TABLE DOCS FOR USER"

    ''' <summary>
    ''' Description of the table.
    ''' </summary>
    ''' <value>String</value>
    ''' <remarks>This method is used to populate documentation for the user.</remarks>
    Public ReadOnly Property Description As String
        Get
            Return "Associates collected raw records to any other record in the system."
        End Get
    End Property

    ''' <summary>
    ''' Defines whether this table's records can be viewed by the user.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <remarks>This value is used to populate user documentation.</remarks>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class

End Namespace
