' Defines the software load table under the Switch action class, where each row pairs a switch
' type byte with a software load name and has its own GUID. The first DBFields call builds the
' column set once and caches it, and Fn and SQLJoin derive names from it. Other tables point here
' through the shared methods. RelateToSoftwareLoad links by GUID alone, and
' RelateToSoftwareLoadAndGroupType links by switch type plus GUID. GUIDRelationship supplies field
' definitions, and SwitchPackageBySoftwareLoad uses it for its Software_Load_GUID column.
Imports System.Data
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class SwitchSoftwareLoad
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
        ' Switch_Type takes its dropdown from Switch.DropdownManagerForSwitchType.
        m_DbFields.Add(New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(Byte), , , , , , "Provides the Type of Switch for the Switch Software Load.", , Switch.DropdownManagerForSwitchType))
        ' Software_Load is limited to 35 characters.
        m_DbFields.Add(New DBField(TableName, Fields.Software_Load.ToString, False, GetType(String), 35, , , , , "Provides the Software Load for the Switch Software Load."))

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

    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        ' A load name may be stored once per switch type, so the same name under two switch types
        ' makes two rows with separate GUIDs.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Switch_Type, False), Fn(Fields.Software_Load, False))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Public Overloads Shared Sub RelateToSoftwareLoadAndGroupType(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SoftwareLoadGUIDField As String, ByVal p_GroupTypeField As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional ByVal UpdateRule As System.Data.Rule = Rule.None)
        Dim s As New SwitchSoftwareLoad()
        ' The arrays pair by position and list the group type first, so p_GroupTypeField is
        ' matched to Switch_Type and p_SoftwareLoadGUIDField to GUID, which is the reverse of the
        ' parameter order.
        ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, s.TableName, New String() {p_GroupTypeField, p_SoftwareLoadGUIDField}, New String() {s.Fn(Fields.Switch_Type, False), s.Fn(Fields.GUID, False)}, DeleteRule, , UpdateRule)
    End Sub

    Public Overloads Shared Sub RelateToSoftwareLoad(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SoftwareLoadGUIDField As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional ByVal UpdateRule As System.Data.Rule = Rule.None)
        Dim s As New SwitchSoftwareLoad()
        ' This is a single-column link to GUID. SwitchPackageBySoftwareLoad calls it with Cascade
        ' for both rules, and other callers get Rule.None by default.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, s.TableName, p_SoftwareLoadGUIDField, s.Fn(Fields.GUID, False), DeleteRule, , UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim s As New SwitchSoftwareLoad()
        ' Pairs GUID as the key with Software_Load as the related name field.
        Return New DBField.SchemaRelationship(s, Fields.GUID.ToString, Fields.Software_Load.ToString)
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Provides the Type of Switch and Software Load."
        End Get
    End Property
    Public Enum Fields
        GUID
        Switch_Type
        Software_Load
        SSL_Type
    End Enum

    ''' <summary>
    ''' Software load names of the 2100 switch type, as stored in Software_Load; the report parser
    ''' compares the switch's load against their ToString.
    ''' </summary>
    Public Enum Nortel2100
        TwoK_Load16
    End Enum
End Class
End Namespace
