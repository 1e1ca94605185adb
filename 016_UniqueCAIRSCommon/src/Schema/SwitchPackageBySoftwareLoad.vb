' Describes a table under the Switch action class that names each switch package and ties it to a
' software load. GetFields builds the columns on the first DBFields call, and Fn and SQLJoin build
' names from that cached set. The instance methods add this table's unique keys and its foreign
' key to the software load table. The shared Relate methods and GUIDRelationship let other tables
' point at a package, either by PackageGUID alone or by the software load and package pair. Each
' shared method creates a temporary instance only to read TableName and Fn.
Imports System.Data
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class SwitchPackageBySoftwareLoad
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New MetaSchemaProperties()
        properties.ActionClass.Add("Switch")
        Return properties
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        ' PackageGUID has its own NewGuid default, separate from the row GUID, so a new row gets a
        ' fresh package key unless one is supplied.
        m_DbFields.Add(New DBField(TableName, Fields.PackageGUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        ' SwitchSoftwareLoad.GUIDRelationship ties this column to the software load GUID, with
        ' Software_Load as the paired name field.
        m_DbFields.Add(New DBField(TableName, Fields.Software_Load_GUID.ToString, True, GetType(Guid), , , SwitchSoftwareLoad.GUIDRelationship, , , "Identifies the Software Load."))
        m_DbFields.Add(New DBField(TableName, Fields.Package_Name.ToString, True, GetType(String), 50, , , , , "Provides the Name of the Switch Package for the Switch Package By Software Load."))

        Return m_DbFields
    End Function

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim ReturnString As String = Me(WhichField).PermName

            If IncludeTableInName Then ReturnString = String.Concat(Me.TableName, ".", ReturnString)

            Return ReturnString
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade for both rules carries deletes and key changes on a software load down to its
        ' package rows.
        SwitchSoftwareLoad.RelateToSoftwareLoad(dsNew, TableName, Fn(Fields.Software_Load_GUID, False), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        ' PackageGUID is also unique on its own, but this pair key matches the two parent columns
        ' that RelateToSoftwareLoadAndPackage targets.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Software_Load_GUID, False), Fn(Fields.PackageGUID, False))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.PackageGUID, False))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Public Overloads Shared Sub RelateToSoftwareLoadAndPackage(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SoftwareLoadGUIDField As String, ByVal p_PackageGUIDField As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional ByVal UpdateRule As System.Data.Rule = Rule.None)
        Dim s As New SwitchPackageBySoftwareLoad()
        ' Child and parent columns pair by position, so the first child field must hold the
        ' software load GUID and the second the package GUID; both rules default to Rule.None when
        ' omitted.
        ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, s.TableName, New String() {p_SoftwareLoadGUIDField, p_PackageGUIDField}, New String() {s.Fn(Fields.Software_Load_GUID, False), s.Fn(Fields.PackageGUID, False)}, DeleteRule, , UpdateRule)
    End Sub

    Public Overloads Shared Sub RelateToPackageGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional ByVal UpdateRule As System.Data.Rule = Rule.None)
        Dim s As New SwitchPackageBySoftwareLoad()
        ' This is a single-column link to PackageGUID, which the constraints above keep unique on
        ' its own.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, s.TableName, p_FieldToRelate, s.Fn(Fields.PackageGUID, False), DeleteRule, , UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim s As New SwitchPackageBySoftwareLoad()
        ' Pairs PackageGUID as the key with Package_Name, the same shape that SwitchSoftwareLoad
        ' uses for GUID and Software_Load.
        Return New DBField.SchemaRelationship(s, Fields.PackageGUID.ToString, Fields.Package_Name.ToString)
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Identifies the Package anf the Software Load, and provides the Name of the Switch Package."
        End Get
    End Property
    Public Enum Fields
        GUID
        PackageGUID
        Software_Load_GUID
        Package_Name
    End Enum
End Class
End Namespace
