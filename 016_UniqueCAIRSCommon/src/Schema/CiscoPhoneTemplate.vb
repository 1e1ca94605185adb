' Defines the schema for a table of Cisco phone templates, each with a GUID, a template name and a
' reference to a switch. Every column name comes from a member of the Fields enum, turned into
' text by Fn or ToString. DBFields builds the field collection on first use, and the default
' property looks fields up in it. CreateTableConstraints and CreateForeignKeyConstraints work on a
' DataSet that must already hold a table named TableName. GUIDRelationship lets other schemas
' point at a template by its GUID.
Option Strict Off
Option Explicit On
Imports Unique.CAIRS.Common.Schema.Utility
Imports System.Data.OleDb
Imports System.Data.SqlClient.SqlException
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class CiscoPhoneTemplate
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Schema"

#Region "TableName"
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
#End Region

#Region "Properties"
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        ' Each call returns a new MetaSchemaProperties with nothing set on it.
        Dim Prop As New MetaSchemaProperties()
        Return Prop
    End Function
#End Region
#Region "Create Fields"
    Private Function GetFields() As DBFieldCollection
        ' Each column takes the name of its Fields member, so renaming an enum member renames the
        ' column.
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
        ' The template name is limited to 255 characters.
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Template_Name.ToString(), True, GetType(String), 255, DbFieldDefault.None, Nothing, Nothing, Nothing, "Cisco Phone Template List"))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGuid.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Reference to the switch related to the Phone Template."))
        Return m_DbFields
    End Function
#End Region
    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built once and cached. Calling GetFields again replaces the cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The constraint is placed on dsNew.Tables(TableName), so that table must already be in
        ' the DataSet before this runs.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.GUID)})
        ' The same template name is allowed on different switches but only once on each switch.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.Phone_Template_Name), [Fn](Fields.SwitchGuid)})
    End Sub
#Region "Relationships"
    Public Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
        ' A new instance is created only so the shared method can use the instance member Fn to
        ' get the field names.
        Dim schema As CiscoPhoneTemplate
        schema = New CiscoPhoneTemplate()
        ' The relationship pairs the GUID column with the Phone_Template_Name column.
        Dim Relate As New DBField.SchemaRelationship(schema, schema.Fn(Fields.GUID), schema.Fn(Fields.Phone_Template_Name))
        ' Nothing equals String.Empty in Visual Basic, so an omitted argument keeps the default
        ' display name.
        If p_customFieldName <> String.Empty Then Relate.CustomTranslatedFieldName = p_customFieldName
        Return Relate
    End Function

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Deleting a switch removes its templates, and a change to the switch GUID cascades to
        ' SwitchGuid.
        Switch.RelateToGroupGUID(dsNew, TableName, [Fn](Fields.SwitchGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region
#End Region

#Region "Properties"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' For example, item(Fields.SwitchGuid) looks up "SwitchGuid" in DBFields, which builds
            ' the collection first if needed.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.Phone_Template_Name, True) gives TableName &amp;
    ''' ".Phone_Template_Name".
    ''' </summary>
    Public ReadOnly Property [Fn](ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim st As String
            st = WhichField.ToString
            If IncludeTableInName = True Then st = TableName & "." & st
            Return st
        End Get
    End Property

    ''' <summary>
    ''' Returns the same text given as the description of the Phone_Template_Name field.
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Cisco Phone Template List"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ' Enumerator of Field Names List
    Public Enum Fields
        ''' <summary>
        ''' Only the member names are used in this code, through ToString. The numbers themselves
        ''' are never read.
        ''' </summary>
        GUID = 0
        Phone_Template_Name = 1
        SwitchGuid = 2
    End Enum
#End Region
End Class

End Namespace
