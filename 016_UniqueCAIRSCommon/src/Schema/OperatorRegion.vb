Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' The OperatorRegion table
''' </summary>
Partial Public Class OperatorRegion : Implements IClsDatabaseSchema : Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' The OperatorRegion table
    ''' </summary>
    Public Sub New()
        ' Nothing more to do.
    End Sub

    ''' <summary>
    ''' This sub is called to build a meta schema property object for this table's meta information.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("Organization")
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
        m_DbFields = New DBFieldCollection
        ' GUID gets a new value by default. Region is capped at 35 characters and Region_Code at
        ' 20, and all three columns are required.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.Region.ToString, True, GetType(System.String), 35, , , , , "The name of the region."))
        m_DbFields.Add(New DBField(TableName, Fields.Region_Code.ToString, True, GetType(System.String), 20, , , , , "The code for the region."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' A collection of all the fields in the table.  Stores the field definition information needed to build the database and facilitate data management and transfer
    ''' </summary>
    ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' Built once per instance on first read; GetFields keys each column by its enum name.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            DBFields = m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' This function is called to build all indexes or constraints (UNIQUE, CLUSTER, etc.).
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' These are three separate constraints, so name, GUID and code must each be unique on
        ' their own. Two regions cannot share a code even when their names differ.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Region)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Region_Code)})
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
            ' The key is the enum name used in GetFields.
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
            ' Goes through DBFieldItem, so the first call builds DBFields. The returned name can
            ' differ from the enum name, so SQL should use this value rather than the enum text.
            Fn = DBFieldItem(WhichField).PermName      'needed in case we abstract name at the field level
            If IncludeTableInName = True Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Attempts to generate conditions for a 1:1 join between the object's table and another table
    ''' </summary>
    ''' <param name="WhichField">The field to use to generate the join.</param>
    ''' <param name="Operator"> Must be "=", "!=" or "LIKE".</param>
    ''' <param name="Value">Must be expressed as an SQL constant, a variable or another field.</param>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    '''     Fields Enumeration - An enumeration of fields for this table.
    ''' </summary>
    Enum Fields
        ''' <summary>
        ''' The Unique identifier for each region.
        ''' </summary>
        GUID
        ''' <summary>
        ''' The name of the region.
        ''' </summary>
        Region
        ''' <summary>
        ''' The code for the region.
        ''' </summary>
        Region_Code
    End Enum 'Fields Enum

    ''' <summary>
    ''' The object name of the database table.
    ''' </summary>
    ReadOnly Property Description As String
        Get
            Description = "Provides a pick list of regions."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GuidFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None, Optional ByVal updateRule As Rule = Rule.None)
        ' A Shared method has no instance, so a temporary one is created just to read TableName
        ' and the GUID column name.
        Dim oTable As New OperatorRegion
        ' Points the given column of p_TableToRelate at this table's GUID. Both rules default to
        ' Rule.None, so deleting or rekeying a region cascades to the referencing rows only when
        ' the caller passes another rule.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oTable.TableName, p_GuidFieldToRelate, oTable.Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim oTable As New OperatorRegion
        ' Describes a reference to this table by its GUID, listing Region alongside the key.
        Return New DBField.SchemaRelationship(oTable, Fields.GUID.ToString, False, {Fields.Region.ToString})
    End Function
End Class
End Namespace
