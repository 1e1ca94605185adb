Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' Each row pairs a raw record that could not be processed with the error message raised for it.
''' </summary>
Public Class CollectErrorLog
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "METADATA PROPERTIES"

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objMetaProps = New MetaSchemaProperties()

        ' The action class is stored as the enum member's name, so renaming it changes the stored
        ' text.
        objMetaProps.ActionClass.Add(CollectErrorLog.ACTIONS.CollectSource.ToString)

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
    Public Shared ReadOnly TblName As String = GetType(CollectErrorLog).Name

#End Region

#Region "FIELDS"

    ''' <summary>
    ''' Returns the database table field.
    ''' </summary>
    ''' <param name="WhichField">The database field for which to return the value.</param>
    ''' <value>Value of the database field.</value>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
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
            ' Example: Fn(Fields.Error_Message, True) returns "CollectErrorLog.Error_Message".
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
        ''' Reference to the raw record that could not be processed.
        ''' </summary>
        RawRecordGUID
        ''' <summary>
        ''' The error message that occurred during processing.
        ''' </summary>
        Error_Message
    End Enum

    ''' <summary>
    ''' Updates the collection with information from the database fields table.
    ''' </summary>
    ''' <remarks>Is called if needed by the <see cref="DBFields"></see> property.</remarks>
    Private Function GetFields() As DBFieldCollection
        ' Both columns are required, so a log row always names a raw record and carries a message.
        ' RawRecordGUID is declared without a relationship, unlike the GUID references in the
        ' other collect tables.
        m_DbFields = New DBFieldCollection

        'Add a field for the Guid column.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Guid))

        'Add a field for the RawRecordGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.RawRecordGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, , , , "Reference to the raw record that could not be processed."))

        'Add a field for the Error_Message column.
        m_DbFields.Add(New DBField(TableName, Fields.Error_Message.ToString, True, GetType(String), 0, DbFieldDefault.Required, , , , "The error message that occurred during processing."))

        Return m_DbFields

    End Function

    Dim m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The field list is built on first read and cached for the life of the instance.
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
    ''' Only the primary key is unique, so the same raw record may be logged any number of times.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Create the unique constaint (primary key) for the table.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(PrimaryKeyFields.GUID))

    End Sub

    ''' <summary>
    ''' No foreign key is created. Log rows stay when their raw record is deleted, and RawRecordGUID
    ''' values are not checked against CollectRawRecord.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' No indexes are created beyond the primary key.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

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
            Return "Enter table description"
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
