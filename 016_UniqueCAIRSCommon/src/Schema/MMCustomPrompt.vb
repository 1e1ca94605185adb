Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' The MMCustomPrompt table
''' </summary>
Partial Public Class MMCustomPrompt : Inherits BaseMMTable : Implements IClsDatabaseSchema : Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' The MMCustomPrompt table
    ''' </summary>
    Public Sub New()
        ' Nothing more to do.
    End Sub

    ''' <summary>
    ''' This sub is called to build a meta schema property object for this table's meta information.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        ' Unlike the other tables here, this one is tied to the SystemSettings action class.
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("SystemSettings")
        Return Props
    End Function

    ''' <summary>
    ''' The name of the table that is defined by this class.
    ''' </summary>
    ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    ''' <summary>
    ''' The following objects are the collectin of fields in the back-end database.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' SettingKey is capped at 1024 characters and Custom_Prompt_Text has no length set. Both
        ' columns are required.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.SettingKey.ToString, True, GetType(System.String), 1024, , , , , "The key used to load the custom text for a specific prompt."))
        m_DbFields.Add(New DBField(TableName, Fields.Custom_Prompt_Text.ToString, True, GetType(System.String), , , , , , "The text to play for this prompt in place of the default prompt."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' A collection of all the fields in the table.  Stores the field definition information needed to build the database and facilitate data management and transfer
    ''' </summary>
    ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The collection is built on the first read and reused afterwards on this instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            DBFields = m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' This function is called to build all indexes or constraints (UNIQUE, CLUSTER, etc.).
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' There is no GUID column, so SettingKey is the row's only identity. The constraint allows
        ' one custom text per key, and a second row with an existing key is rejected.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SettingKey)})
    End Sub

    ''' <summary>
    ''' This sub is called to establish related table constraints.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' This sub is called to build indexes.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' : Function DBFieldItem - Returns the DBField objec that represents the given field.
    ''' </summary>
    ''' <param name="WhichField">WhichField - A value from the Fields enumeration.</param>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The lookup key is the enum name. A new enum member needs a matching Add in
            ' GetFields, or this lookup has nothing to find.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' 	This function is used to produce the table-qualified name of the given field.  This function supports natural joins by enforcing reference to a field name that can
    ''' 	be tied to table alias at runtime.
    ''' </summary>
    ''' <param name="WhichField">WhichField - The field that is being dereferenced.</param>
    ''' <param name="IncludeTableInName">IncludeTableInName Optional, if set to TRUE, includes the table name in the field name that is returned.  False by default.</param>
    ''' <returns>The qualified field name (as a string).</returns>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Reads the enum name rather than DBFields, so calling this does not build the field
            ' collection.
            Fn = WhichField.ToString
            If IncludeTableInName = True Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    '''     Fields Enumeration - An enumeration of fields for this table.
    ''' </summary>
    Enum Fields
        ''' <summary>
        ''' The key that this prompt setting is identified with.
        ''' </summary>
        SettingKey
        ''' <summary>
        ''' Text containing the custom text
        ''' </summary>
        Custom_Prompt_Text
    End Enum 'Fields Enum

    ''' <summary>
    ''' The object name of the database table.
    ''' </summary>
    ReadOnly Property Description As String
        Get
            Description = "Keeps track of customized line manager prompts."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
