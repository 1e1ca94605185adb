' Describes the billing funded program table: a GUID key, a unique funded program identifier and a
' mission funded flag. DBFields builds the field list lazily from the Fields enum. The Create*
' methods then apply constraints to a DataSet that already holds the table. The shared helpers let
' other schema classes point a GUID column at this table, and GetChanges lists the columns dropped
' from it.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Utilities.Dictionary
Imports Unique.UtilityBase
Namespace Schema
Partial Public Class BillingFundedProgram
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema
#Region "Schema Definition"
#Region "IClsDatabaseSchema"
    ''' <summary>
    ''' Tags the schema with a single action class, "BillingAccount"; the other billing schema
    ''' classes here return the same tag.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oMetaProperties As New Meta.DBSchema.MetaSchemaProperties
        oMetaProperties.ActionClass.Add("BillingAccount")
        Return oMetaProperties
    End Function
#End Region
#End Region

#Region "Schema"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Each column name is the ToString of a Fields member, so renaming an enum member renames the
    ''' column. The collection is stored in m_DbFields and also returned, which leaves DBFields
    ''' assigning the same object twice.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        'Fields
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.Funded_Program.ToString, True, GetType(String), 100, p_fieldDescription:="The funded program identifier."))
        m_DbFields.Add(New DBField(TableName, Fields.Mission_Funded.ToString, True, GetType(Boolean), 0, DbFieldDefault.Zero, p_fieldDescription:="Track if funded program is mission funded."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' The field list is built on the first read and reused afterwards, so GetFields runs once per
    ''' instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property
    ''' <summary> Call to create add schema information to this item's schema. 
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' These are two separate single-column unique constraints, not one pair, so both GUID and
        ' Funded_Program must each be unique. dsNew must already contain a table under TableName.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Funded_Program))
    End Sub
    ''' <summary> Call to create add a relationship to another table. 
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub
    ''' <summary> Call to create add indexes to this item's schema. 
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the enum name itself without reading DBFields. For example, Funded_Program
            ' with IncludeTableInName gives TableName & ".Funded_Program".
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    ''' <summary>
    ''' Get the database schema description for this collection
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property

#Region "Methods to Access"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Creates a throwaway instance only to read the table name and GUID column name. The foreign
    ''' key runs from p_TableToRelate.p_GUIDFieldToRelate to this table's GUID, with delete and
    ''' update rules of None unless the caller passes others.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
        Dim oTempTbl As New BillingFundedProgram
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oTempTbl.TableName, p_GUIDFieldToRelate, oTempTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Pairs this table's GUID column with its Funded_Program column; other schemas pass such
    ''' objects as p_schemaRelationship on their reference fields.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim oTempTbl As New BillingFundedProgram
        Return New DBField.SchemaRelationship(oTempTbl, Fields.GUID.ToString, Fields.Funded_Program.ToString)
    End Function

#End Region


    ''' <summary>
    ''' Reports three columns as deleted, each tagged with the same fixed date, so that schema
    ''' change handling can account for them.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim retLst As New List(Of Utility.ChangeSchemaItem)
        retLst.Add(Utility.ChangeSchemaItem.DeletedField("Allotment", New Date(2018, 9, 29)))
        retLst.Add(Utility.ChangeSchemaItem.DeletedField("Available_Allotment", New Date(2018, 9, 29)))
        retLst.Add(Utility.ChangeSchemaItem.DeletedField("Funding_Updated_Date", New Date(2018, 9, 29)))
        Return retLst
    End Function
    Public Enum Fields
        GUID
        Funded_Program
        Mission_Funded
    End Enum
End Class

End Namespace
