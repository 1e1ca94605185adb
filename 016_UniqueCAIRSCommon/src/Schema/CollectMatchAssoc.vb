Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' Relates a collection source to a match source.
''' </summary>
Public Class CollectMatchAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "METADATA PROPERTIES"

    ''' <summary>
    ''' The action class is stored as the enum member's name, so renaming ACTIONS.MatchSource
    ''' changes the text that is stored.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim objMetaProps = New MetaSchemaProperties()

        objMetaProps.ActionClass.Add(CollectMatchAssoc.ACTIONS.MatchSource.ToString)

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
            ' This comes from the class name through TblName, so renaming the class renames the
            ' table that every constraint and index below targets.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Defines the name of this table.
    ''' </summary>
    ''' <remarks>Must equal the name of the class.</remarks>
    Public Shared ReadOnly TblName As String = GetType(CollectMatchAssoc).Name

#End Region

#Region "FIELDS"

    ''' <summary>
    ''' Returns the database table field.
    ''' </summary>
    ''' <param name="WhichField">The database field for which to return the value.</param>
    ''' <value>Value of the database field.</value>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The lookup uses the enum member's name, which is the same name GetFields registers.
            ' A Fields member added without a matching entry in GetFields has nothing to find
            ' here.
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
            ' Example: Fn(Fields.MatchSourceGUID, True) returns
            ' "CollectMatchAssoc.MatchSourceGUID", and without the flag it returns only
            ' "MatchSourceGUID".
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
        ''' Reference to the related collection source.
        ''' </summary>
        CollectSourceGUID
        ''' <summary>
        ''' Reference to the related match source.
        ''' </summary>
        MatchSourceGUID
    End Enum

    ''' <summary>
    ''' Updates the collection with information from the database fields table.
    ''' </summary>
    ''' <remarks>Is called if needed by the <see cref="DBFields"></see> property.</remarks>
    Private Function GetFields() As DBFieldCollection
        ' Both reference fields are required, so an association always names one collection source
        ' and one match source.
        m_DbFields = New DBFieldCollection

        'Add a field for the Guid column.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Guid))

        'Add a field for the CollectSourceGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.CollectSourceGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, CollectSource.GUIDRelationship, Nothing, , "Reference to the related collection source."))

        'Add a field for the MatchSourceGUID column.
        m_DbFields.Add(New DBField(TableName, Fields.MatchSourceGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, MatchSource.GUIDRelationship, Nothing, , "Reference to the related match source."))


        Return m_DbFields

    End Function

    Dim m_DbFields As DBFieldCollection
    ''' <summary>
    ''' The field list is built once per instance on first read and reused after that.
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
    ''' PrimaryKeyFields.GUID is passed where a Fields value is expected and converts by its numeric
    ''' value 0. It names the GUID column only while GUID stays first in both enums.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Create the unique constaint (primary key) for the table.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(PrimaryKeyFields.GUID))

        'Each source can only be associated to a given match criteria source once.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CollectSourceGUID), Fn(Fields.MatchSourceGUID))
    End Sub

    ''' <summary>
    ''' The two sides behave differently. Removing a collection source leaves the association in
    ''' place, while removing a match source takes the association with it.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'When the collection source is deleted do not automatically delete this association.
        CollectSource.RelateToGUID(dsNew, TableName, Fn(Fields.CollectSourceGUID), Rule.None, Rule.None)

        'When the match source column is deleted such as the test file, automatically delete this association
        'record so that the match source table can be deleted.  
        MatchSource.RelateToGUID(dsNew, TableName, Fn(Fields.MatchSourceGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Lookups by match source alone, including the cascade from MatchSource, cannot use the
        ' pair constraint because its first column is CollectSourceGUID. This separate index
        ' covers them.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.MatchSourceGUID))
    End Sub

#End Region

#Region "ACTIONS"

    ''' <summary>
    ''' Action name constants.
    ''' </summary>
    ''' <remarks>Limited to 255 characters.</remarks>
    Public Enum ACTIONS
        MatchSource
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
            Return "Relates a collection source to a match source."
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
