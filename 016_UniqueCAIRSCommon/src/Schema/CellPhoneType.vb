' Defines the CellPhoneType lookup table, a GUID plus a type name of up to 50 characters, visible
' to users and tagged with the CellPhone action class. The column list is built lazily on the
' first read of DBFields, and every lookup goes through the Fields enum names, as in Assignment.
' Both columns carry unique constraints, and the shared helpers let other schema classes point
' foreign keys at GUID.
Imports Unique.Utilities

Namespace Schema
Public Class CellPhoneType
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Declarations"
    Private Const TblName As String = "CellPhoneType"
    Private m_DbFields As DBFieldCollection
    Public Enum Fields
        GUID
        Cell_Phone_Type
    End Enum
#End Region
#Region "Methods"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim toReturn As New Meta.DBSchema.MetaSchemaProperties
        toReturn.ActionClass.Add("CellPhone")
        ' Marks the type name as needed by switch sync; calling Fn here also forces the column
        ' list to be built, since Fn reads through DBFields.
        toReturn.SwitchSyncProps.FieldsNeededBySync.Add(Fn(CellPhoneType.Fields.Cell_Phone_Type))
        Return toReturn
    End Function
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))

        ' The type name is limited to 50 characters and defaults to null.
        m_DbFields.Add(New DBField(TableName, Fields.Cell_Phone_Type.ToString(), True, GetType(String), 50, DbFieldDefault.NullDefault, , , , "The type of cell phone."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The GUID constraint is built through BuildConstraintArgs so that it can be placed in the
        ' Sets file group, which the shorter overload used for the type name does not set.
        Dim buildArgs As New ADOMod.BuildConstraintArgs()
        buildArgs.Table = dsNew.Tables(TableName)
        buildArgs.SetFieldsToIndex({Fn(Fields.GUID)})
        buildArgs.FileGroup = "Sets"
        ADOMod.CreateUNIQUEConstraint(buildArgs)

        ' A second unique constraint rejects duplicate type names, so each name appears only once
        ' in the list.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Cell_Phone_Type)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' With IncludeTableInName True and a PermName of Cell_Phone_Type, this yields
            ' CellPhoneType.Cell_Phone_Type.
            Dim toReturn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                toReturn = TableName & "." & toReturn
            End If
            Return toReturn
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    Public ReadOnly Property Description As String
        Get
            Return "Maintain a list of cell phone types to relate to cell phones."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#Region "Utility Methods"
    ''' <summary>
    ''' Adds a foreign key from p_GUIDFieldToRelate in p_TableToRelate to CellPhoneType's GUID,
    ''' using a temporary instance to resolve the names.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
    ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim objData As New CellPhoneType
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objData.TableName, p_GUIDFieldToRelate, objData.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim objClass As New CellPhoneType
        Return (New DBField.SchemaRelationship(objClass, Fields.GUID.ToString(), New String() {Fields.Cell_Phone_Type.ToString()}))
    End Function
#End Region

End Class
End Namespace
