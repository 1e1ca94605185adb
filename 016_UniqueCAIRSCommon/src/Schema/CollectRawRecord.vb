Imports System.Data
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' A single raw record collected during a session.  
''' Record separators include null (0), carriage return (13), and line feed characters (10).  Empty records are not captured.
''' </summary>
Public Class CollectRawRecord
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "METADATA PROPERTIES"

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objMetaProps = New MetaSchemaProperties()

        ' The action class is stored as the enum member's name, so renaming it changes the stored
        ' text.
        objMetaProps.ActionClass.Add(CollectRawRecord.ACTIONS.CollectSource.ToString)

        ' Among these collect tables, only this one sets AllowRawCollection.
        objMetaProps.AllowRawCollection = True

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
            ' This is taken from the class name, so renaming the class renames the table that
            ' RelateToGUID and GUIDRelationship point other tables at.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Defines the name of this table.
    ''' </summary>
    ''' <remarks>Must equal the name of the class.</remarks>
    Public Shared ReadOnly TblName As String = GetType(CollectRawRecord).Name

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
            ' Example: Fn(Fields.Collect_Date, True) returns "CollectRawRecord.Collect_Date".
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
        ''' Reference to the block of data in which this record was collected.
        ''' </summary>
        CollectBlockGUID
        ''' <summary>
        ''' The date and time that the data was collected.
        ''' </summary>
        Collect_Date
        ''' <summary>
        ''' The sequence number of the collected record.
        ''' </summary>
        Record_Sequence_Number
        ''' <summary>
        ''' The collected data.
        ''' </summary>
        Collected_Data
    End Enum

    ''' <summary>
    ''' Updates the collection with information from the database fields table.
    ''' </summary>
    ''' <remarks>Is called if needed by the <see cref="DBFields"></see> property.</remarks>
    Private Function GetFields() As DBFieldCollection
        ' Record_Sequence_Number is a Long, matching
        ' CollectBlockLastProcessed.Last_Record_Sequence. All five columns are required.
        m_DbFields = New DBFieldCollection

        'Add a field for the Guid column.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Guid))

        'Add a field for the CollectBlockGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.CollectBlockGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, , , , "Reference to the block of data in which this record was collected."))

        'Add a field for the Collect_Date column.
        m_DbFields.Add(New DBField(TableName, Fields.Collect_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.Required, , , , "The date and time that the data was collected."))

        'Add a field for the Record_Sequence_Number column.
        m_DbFields.Add(New DBField(TableName, Fields.Record_Sequence_Number.ToString, True, GetType(Long), 0, DbFieldDefault.Required, , , , "The sequence number of the collected record."))

        'Add a field for the Collected_Data column.
        m_DbFields.Add(New DBField(TableName, Fields.Collected_Data.ToString, True, GetType(String), 0, DbFieldDefault.Required, , , , "The collected data."))

        Return m_DbFields

    End Function

    Dim m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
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

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The clustered index on Collect_Date is built first, and the primary key below is set
        ' NonClustered. A table holds only one clustered index, so the key cannot also cluster,
        ' and rows are stored in collection-date order.
        Dim objIndexArgs = New ADOMod.BuildIndexArgs
        With objIndexArgs
            .CustomIndexName = "UKRawDataClusteredByDate"
            .Table = dsNew.Tables(TableName)
            .SetFieldsToIndex({Fn(Fields.Collect_Date)})
            .ClusterOption = ADOMod.ClusterType.Clustered
        End With
        CreateIndexNonUnique(objIndexArgs)

        'Create the unique constaint (primary key) for the table.
        Dim objConstraintArgs = New ADOMod.BuildConstraintArgs
        With objConstraintArgs
            .CustomIndexName = "PKRawDataGUID"
            .Table = dsNew.Tables(TableName)
            .SetFieldsToIndex({Fn(PrimaryKeyFields.GUID)})
            .ClusteringOption = ADOMod.ClusterType.NonClustered
        End With
        CreateUNIQUEConstraint(objConstraintArgs)

        'Each sequence number can only occur once per block.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CollectBlockGUID), Fn(Fields.Record_Sequence_Number))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None leaves raw records in place when their block is deleted or rekeyed.
        ' CollectBlockLastProcessed, by contrast, cascades from the same block.
        CollectBlock.RelateToGUID(dsNew, TableName, Fn(Fields.CollectBlockGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' This is empty because the Collect_Date index is created in CreateTableConstraints instead.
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
            Return "A single raw record collected during a session.  Record separators include null (0), carriage return (13), and line feed characters (10).  Empty records are not captured."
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

#Region "RELATIONSHIPS"

    ''' <summary>
    ''' Adds a foreign key from p_TableToRelate.p_GUIDFieldToRelate to CollectRawRecord.GUID,
    ''' passing the given delete and update rules through. CollectRecordAssociation calls this with
    ''' Cascade for both rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet,
                                   ByVal p_TableToRelate As String,
                                   ByVal p_GUIDFieldToRelate As String,
                                   ByVal DeleteRule As Rule,
                                   ByVal UpdateRule As Rule)

        ' A new instance is created only to read the table name and the key field name.
        Dim _schema = New CollectRawRecord

        CreateForeignKey(p_dsNew, p_TableToRelate, _schema.TableName, p_GUIDFieldToRelate, _schema.Fn(CollectRawRecord.PrimaryKeyFields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Builds a relationship on the GUID key that also names Collected_Data. A fresh instance and
    ''' relationship are made on every call.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

        Dim _schema = New CollectRawRecord

        Return New DBField.SchemaRelationship(_schema, CollectRawRecord.PrimaryKeyFields.GUID.ToString, New String() {Fields.Collected_Data.ToString})

    End Function

#End Region

End Class

End Namespace
