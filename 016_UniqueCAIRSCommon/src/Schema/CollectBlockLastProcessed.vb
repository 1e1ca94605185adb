Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' Keeps track of the last record processed in each collect block.
''' </summary>
Public Class CollectBlockLastProcessed
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "METADATA PROPERTIES"

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objMetaProps = New MetaSchemaProperties()

        ' The action class is stored as the name of ACTIONS.CollectSource, so renaming that member
        ' changes the stored text.
        objMetaProps.ActionClass.Add(CollectBlockLastProcessed.ACTIONS.CollectSource.ToString)

        ' MatchSourceGUID gets no foreign key in CreateForeignKeyConstraints, and its link to
        ' MatchSource is declared only here as metadata. Deleting a match source therefore does
        ' not remove these rows through the schema.
        objMetaProps.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.MatchSourceGUID), "MatchSource"))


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
            ' This is taken from the class name, so renaming the class renames the table.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Defines the name of this table.
    ''' </summary>
    ''' <remarks>Must equal the name of the class.</remarks>
    Public Shared ReadOnly TblName As String = GetType(CollectBlockLastProcessed).Name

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
            ' Example: Fn(Fields.Is_Finalized, True) returns
            ' "CollectBlockLastProcessed.Is_Finalized".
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
        CollectBlockGUID
        ''' <summary>
        ''' The match source that was used to process the data.
        ''' </summary>
        MatchSourceGUID
        ''' <summary>
        ''' The sequence number of the last record collected in the block.
        ''' </summary>
        Last_Record_Sequence
        ''' <summary>
        ''' The date and time that the record was processed.
        ''' </summary>
        Processed_Date_and_Time
        ''' <summary>
        ''' Once the last record from a block is collected and processed, the block end date is set, 
        ''' then once the last record in the block is collected this field will be set to True, 
        ''' which means that the block no longer needs to be queried for additional collection.  
        ''' This is meant to save time when the system is running a query to see which records still need to be processed.
        ''' </summary>
        Is_Finalized
    End Enum

    ''' <summary>
    ''' Updates the collection with information from the database fields table.
    ''' </summary>
    ''' <remarks>Is called if needed by the <see cref="DBFields"></see> property.</remarks>
    Private Function GetFields() As DBFieldCollection
        ' Every column is required, so a progress row always records its block, match source, last
        ' sequence, processing time and finalized flag. Last_Record_Sequence is a Long, the same
        ' type as CollectRawRecord.Record_Sequence_Number. The Is_Finalized description joins its
        ' lines with vbCrLf and keeps the leading spaces, so the user documentation shows that
        ' text exactly as written.
        m_DbFields = New DBFieldCollection

        'Add a field for the Guid column.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Guid))

        'Add a field for the CollectBlockGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.CollectBlockGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, , , , "The block that data was collected from."))

        'Add a field for the MatchSourceGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.MatchSourceGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, , , , "The match source that was used to process the data."))

        'Add a field for the Last_Record_Sequence column.
        m_DbFields.Add(New DBField(TableName, Fields.Last_Record_Sequence.ToString, True, GetType(Long), 0, DbFieldDefault.Required, , , , "The sequence number of the last record collected in the block."))

        'Add a field for the Processed_Date_and_Time column.
        m_DbFields.Add(New DBField(TableName, Fields.Processed_Date_and_Time.ToString, True, GetType(DateTime), 0, DbFieldDefault.Required, , , , "The date and time that the record was processed."))

        'Add a field for the Is_Finalized column.
        m_DbFields.Add(New DBField(TableName, Fields.Is_Finalized.ToString, True, GetType(Boolean), 0, DbFieldDefault.Required, , , , "Once the last record from a block is collected and processed, the block end date is set, " & vbCrLf &
            "                    then once the last record in the block is collected this field will be set to True, " & vbCrLf &
            "                    which means that the block no longer needs to be queried for additional collection.  " & vbCrLf &
            "                    This is meant to save time when the system is running a query to see which records still need to be processed."))

        Return m_DbFields

    End Function

    Dim m_DbFields As DBFieldCollection
    ''' <summary>
    ''' The field list is built on first read and cached for the life of the instance.
    ''' </summary>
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

    ''' <summary>
    ''' Because the pair is unique, each block and match source combination has at most one progress
    ''' row. A second insert for the same pair is rejected, so progress moves forward by updating
    ''' the existing row.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Create the unique constaint (primary key) for the table.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(PrimaryKeyFields.GUID))

        'Only one record for each match source per block.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CollectBlockGUID), Fn(Fields.MatchSourceGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Progress rows follow their block on delete or key change. CollectRawRecord differs: its
        ' link to the same CollectBlock takes no action.
        CollectBlock.RelateToGUID(dsNew, TableName, Fn(Fields.CollectBlockGUID), Rule.Cascade, Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index leads with the unique pair and then carries Is_Finalized and
        ' Last_Record_Sequence. A lookup by block and match source can therefore read the flag and
        ' the last sequence from the index as well.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CollectBlockGUID), Fn(Fields.MatchSourceGUID), Fn(Fields.Is_Finalized), Fn(Fields.Last_Record_Sequence))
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
            Return "Keeps track of the last record processed in each collect block."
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
