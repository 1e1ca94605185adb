' Defines the schema of a per-switch table of MLPP preemption names: three columns, two uniqueness
' rules and a foreign key to the switch table. The column list is built on the first read of
' DBFields and cached in m_DbFields, and columns are always named by the Fields enum through Fn.
' CreateTableConstraints reads dsNew.Tables(TableName), so the table must exist in the DataSet
' first. GetChanges reports a schema change tied to the MLPP_Preemption column. Other schemas
' reach this table's GUID through the shared GUIDRelationship and RelateToGUID.
Option Strict Off
Option Explicit On
Imports Unique.CAIRS.Common.Schema.Utility
Imports System.Data.OleDb
Imports System.Data.SqlClient.SqlException
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class CiscoMlppPreemption
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Returns a single change item linking the label "Preemption" to the MLPP_Preemption column.
    ''' </summary>
    Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of ChangeSchemaItem)
        changes.Add(New ChangeSchemaItem("Preemption", Fields.MLPP_Preemption.ToString, #5/28/2020#))
        Return changes
    End Function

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
        Dim Prop As New MetaSchemaProperties()
        ' Tags the table with the SetManagement action class.
        Prop.ActionClass.Add("SetManagement")
        Return Prop
    End Function
#End Region
#Region "Create Fields"
    ''' <summary>
    ''' Builds the columns in Fields order, each passing True as its third argument, with both GUID
    ''' columns typed as Guid and the name capped at 64 characters. It stores the collection in
    ''' m_DbFields itself, so calling it again replaces the cached list.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "Relates to the switch that this relates to."))
        m_DbFields.Add(New DBField(TableName, Fields.MLPP_Preemption.ToString(), True, GetType(String), 64, DbFieldDefault.None, Nothing, Nothing, Nothing, "Name for Standard Sets"))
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
        ' A preemption name may repeat across switches but only once per switch. Adding the same
        ' name twice under one switch breaks the constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.SwitchGUID), [Fn](Fields.MLPP_Preemption)})
    End Sub
#Region "Relationships"
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim schema As CiscoMlppPreemption
        ' The method is shared, so a fresh instance is created only to read the table and column
        ' names.
        schema = New CiscoMlppPreemption()
        ' Pairs the GUID key with MLPP_Preemption as the column shown for it.
        Dim Relate As New DBField.SchemaRelationship(schema, Fields.GUID.ToString(), New String() {Fields.MLPP_Preemption.ToString()})
        Return Relate
    End Function

    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim schema As CiscoMlppPreemption
        schema = New CiscoMlppPreemption()
        ' Makes p_GUIDFieldToRelate in p_TableToRelate a foreign key onto this table's GUID
        ' column, using the caller's delete and update rules.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, schema.TableName, p_GUIDFieldToRelate, schema.Fn(Fields.GUID), DeleteRule, String.Empty, UpdateRule)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Ties SwitchGUID to the switch table, passing Rule.Cascade and Rule.None as the rule
        ' arguments.
        Switch.RelateToGroupGUID(dsNew, TableName, [Fn](Fields.SwitchGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region
#End Region

#Region "Properties"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the column up by the enum member's name, the same string used when the column
            ' was added.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property [Fn](ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim st As String
            st = WhichField.ToString
            ' Fn(Fields.MLPP_Preemption, True) gives TableName followed by ".MLPP_Preemption";
            ' without True only the bare name is returned.
            If IncludeTableInName = True Then st = TableName & "." & st
            Return st
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "MLPP Preemption used for the Cisco."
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
        SwitchGUID = 1
        MLPP_Preemption = 2
    End Enum
#End Region
End Class

End Namespace
