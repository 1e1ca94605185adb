' Defines the "Switch HiPath COS Feature" table: one row per named COS feature, holding text
' snippets for adding and deleting it plus Voice, Fax and Data flags. Column metadata is built on
' first use of DBFields and shared by DBFieldItem, Fn and SQLJoin. The table declares no outgoing
' foreign keys. Instead, the Friend shared members RelateToGUID and GUIDRelationship let code in
' the same assembly link another table's column to this table's GUID, or describe that link.
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema

Public Class SwitchHiPathCOSFeature
	Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Fields Definition"
    Public Const TblName As String = "Switch HiPath COS Feature"
    Public Enum Fields
        GUID
        COS_Feature_Name
        Add_Feature_Code
        Delete_Feature_Code
        Voice
        Fax
        Data
    End Enum
#End Region
#Region "DBFields"
    ''' <summary>
    ''' Lazily filled by the DBFields getter. Reassigned by every GetFields call.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New MetaSchemaProperties
        ret.ActionClass.Add("Switch")
        Return ret
    End Function

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, False, p_fieldDefaultValue:=DbFieldDefault.NoDefault, p_dataType:=GetType(Guid)))
        ' COS_Feature_Name is constrained unique on its own, so a feature name can appear in at
        ' most one row.
        m_DbFields.Add(New DBField(TableName, Fields.COS_Feature_Name.ToString, True, GetType(String), 30, DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="The name of the COS feature."))
        m_DbFields.Add(New DBField(TableName, Fields.Add_Feature_Code.ToString, True, GetType(String), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="The code snippet for adding this feature through WOPR."))
        m_DbFields.Add(New DBField(TableName, Fields.Delete_Feature_Code.ToString, True, GetType(String), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="The code snippet for deleting this feature through WOPR."))
        ' The three Boolean flags are independent. Nothing here stops a feature from being marked
        ' voice, fax and data at once, or none of them.
        m_DbFields.Add(New DBField(TableName, Fields.Voice.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Whether or not this feature is a voice feature."))
        m_DbFields.Add(New DBField(TableName, Fields.Fax.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Whether or not this feature is a fax feature."))
        m_DbFields.Add(New DBField(TableName, Fields.Data.ToString, True, GetType(Boolean), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Whether or not this feature is a data feature."))
        Return m_DbFields
    End Function
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' GUID and COS_Feature_Name get separate constraints, so each is unique by itself rather
        ' than only in combination.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.COS_Feature_Name)})
	End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

	End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
		End Get
    End Property
	'''<summary> Returns the PermName for this field (SWNumber) or Table.Field</summary>
	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Reads the PermName from the cached field collection. With IncludeTableInName it
			' becomes "Switch HiPath COS Feature", a dot, then the PermName.
			Fn = DBFields(WhichField.ToString).PermName
			If IncludeTableInName Then Fn = TableName & "." & Fn
		End Get
	End Property
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' Concatenates with no spacing added. For example, Fields.Voice with "=" and "1" yields
		' the qualified Voice name immediately followed by "=1".
		SQLJoin = Fn(WhichField, True) & [Operator] & Value
		End Function

    ReadOnly Property Description As String
        Get
            Return "List of COS features specifically for the HiPath switch type."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    ''' <summary>
    ''' Unlike the connection-key helper, both rules must be passed here. The instance g exists only
    ''' to supply TableName and the GUID column name to CreateForeignKey.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
     Dim g As New SwitchHiPathCOSFeature
     CreateForeignKey(p_dsNew, p_TableToRelate, g.TableName, p_GUIDFieldToRelate, g.Fn(Fields.GUID), DeleteRule,, UpdateRule)
		End Sub

	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
		Dim g As New SwitchHiPathCOSFeature
		' Only COS_Feature_Name travels with the GUID key in this relationship.
		GUIDRelationship = New DBField.SchemaRelationship(g, Fields.GUID.ToString,
												{Fields.COS_Feature_Name.ToString})
	End Function
#End Region
End Class
End Namespace
