' Defines the schema of a table of phone model names kept per switch: its three columns, its
' uniqueness rules and its foreign key to the switch table. The column list is built on the first
' read of DBFields and cached in m_DbFields, and columns are always named by the Fields enum
' through Fn. CreateTableConstraints reads dsNew.Tables(TableName), so the table must already
' exist in the DataSet. Other schemas link to a model through the public GUIDRelationship, which
' can carry a caller-chosen display name.
Option Strict Off
Option Explicit On
Imports Unique.CAIRS.Common.Schema.Utility
Imports System.Data.OleDb
Imports System.Data.SqlClient.SqlException
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class CiscoPhoneModel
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
        ' Returns the properties without adding an action class.
        Dim Prop As New MetaSchemaProperties()
        Return Prop
    End Function
#End Region
#Region "Create Fields"
    ''' <summary>
    ''' Builds the columns in Fields order, each passing True as its third argument, with the model
    ''' name capped at 255 characters. It stores the collection in m_DbFields itself, so calling it
    ''' again replaces the cached list.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Model_Name.ToString(), True, GetType(String), 255, DbFieldDefault.None, Nothing, Nothing, Nothing, "Cisco Phone Model List"))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGuid.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Reference to the switch related to the Phone Model."))
        Return m_DbFields
    End Function
#End Region
    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the columns only once per instance; later reads return the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.GUID)})
        ' A model name may repeat across switches but only once within one switch.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.Phone_Model_Name), [Fn](Fields.SwitchGuid)})
    End Sub
#Region "Relationships"
    Public Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
        Dim schema As CiscoPhoneModel
        schema = New CiscoPhoneModel()
        ' Pairs the GUID key with Phone_Model_Name as the column shown for it.
        Dim Relate As New DBField.SchemaRelationship(schema, schema.Fn(Fields.GUID), schema.Fn(Fields.Phone_Model_Name))
        ' A name from the caller replaces the relationship's translated field name; with no name
        ' the relationship keeps its default.
        If p_customFieldName <> String.Empty Then Relate.CustomTranslatedFieldName = p_customFieldName
        Return Relate
    End Function

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Ties SwitchGuid to the switch table, passing Rule.Cascade for both rule arguments.
        Switch.RelateToGroupGUID(dsNew, TableName, [Fn](Fields.SwitchGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region
#End Region

#Region "Properties"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property [Fn](ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim st As String
            st = WhichField.ToString
            ' Fn(Fields.SwitchGuid, True) gives TableName followed by ".SwitchGuid"; otherwise
            ' only the bare name is returned.
            If IncludeTableInName = True Then st = TableName & "." & st
            Return st
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Cisco Phone Model List"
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
        ''' Member names become column names through ToString, so renaming a member renames its
        ''' column.
        ''' </summary>
        GUID = 0
        Phone_Model_Name = 1
        SwitchGuid = 2
    End Enum
#End Region
End Class

End Namespace
