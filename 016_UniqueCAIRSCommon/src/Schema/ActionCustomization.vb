Imports Unique.Utilities
Imports System.Data
Imports Unique.CoreBase

Namespace Schema
'// The ActionCustomization Class is a Schema implementation for supporting the Customizations/Modifications that can be made 
'// to Action Names and Action Help wihithin CAIRSNet.  This file maintains a schema used to establish this specific customization in the Datbase.
Public Class ActionCustomization
    Implements IClsDatabaseSchema, IClsDataDefinition
    ''' <summary>
    ''' CreateTableConstraints looks up dsNew.Tables by this name, so the table must already be in
    ''' the DataSet under it.
    ''' </summary>
    Private Const TblName As String = "ActionCustomization"

    Private m_DbFields As DBFieldCollection     '// This Private Variable maintains the collection of Field RO objects.

#Region "Enumeration Fields"
    Public Enum Fields
        GUID
        ActionKey
        Custom_Action_Name
        Custom_Action_Help
    End Enum
#End Region

#Region "IClsDatabaseSchema Implementation"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim TableDef As New Meta.DBSchema.MetaSchemaProperties

        TableDef.ActionClass.Add("SystemSettings")

        Return TableDef
    End Function

    '// Properties Unique to IClsDataBaseSchema
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRetVal As String

            strRetVal = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then strRetVal = TableName & "." & strRetVal
            Return strRetVal
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        '// The optional Value field is placed here solely to match the formats of the SQLJoin definitions that exist in other files.  These maybe fixed up later.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.DBProvides))
        ' ActionKey is sized 100 and Custom_Action_Name 80. Custom_Action_Help is given 0, as the
        ' GUID columns are.
        m_DbFields.Add(New DBField(TableName, Fields.ActionKey.ToString(), True, GetType(System.String), 100, DbFieldDefault.NoInit, , , , "Provides an Action Key for Action Customization."))
        m_DbFields.Add(New DBField(TableName, Fields.Custom_Action_Name.ToString(), False, GetType(System.String), 80, DbFieldDefault.NoInit, , , , "Allows a Custom Action Name."))
        m_DbFields.Add(New DBField(TableName, Fields.Custom_Action_Help.ToString(), False, GetType(System.String), 0, DbFieldDefault.NoInit, , , , "Provides Help Information for Action Customization."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Nothing in this schema ties ActionKey to another table, so no foreign keys are created.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        '// Create Foreign Key Relationship from this and other schemas to this one.
    End Sub

    ''' <summary>
    ''' Each action key can be customised only once; a second row with the same ActionKey breaks
    ''' this constraint.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '// Create Unique Contstraint on this table.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ActionKey)})
        ' GUID is kept unique separately from ActionKey.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        '// If relationship is from another schema to this schema requires that schema to be loaded into the dataset.
        '// Therefore, the relationship must be created in the loading code of that class.
    End Sub

    ''' <summary>
    ''' No indexes are defined; the two unique constraints are the only keys on this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '// Default Sort Ascending..., use DataColumn.BuildInDescending or NOT statement for Sort Descending.
    End Sub
#End Region

#Region "IClsDataDefinition"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            '// Set to True If Not Hidden.
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Provides the capability to Customize Actions.  Provides a Custom Name and Action Key, and Help Information regarding Action Customization."
        End Get
    End Property
#End Region

End Class
End Namespace
