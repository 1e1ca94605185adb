' Describes the "Switch Cards" table to the schema layer: its columns, their types and change
' logging, and its uniqueness rules. Callers pick columns through the Fields enum. DBFieldItem, Fn
' and SQLJoin all read the DBFields collection, which is built lazily, so the first lookup of any
' kind builds it. CreateTableConstraints expects a DataSet that already holds a table named by
' TableName.
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema

Public Class SwitchCardNamesByType
	Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Fields Definition"
    Public Const TblName As String = "Switch Cards"
    Public Enum Fields
        GUID
        Switch_Type
        Card_Type
        Card_Name
    End Enum
#End Region
#Region "DBFields"
    ''' <summary>
    ''' Cache filled once by the DBFields getter. GetFields also writes it, so calling GetFields
    ''' directly replaces the collection with a new one.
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
        ' The row key. It gets a single-column unique constraint of its own in
        ' CreateTableConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, False, p_fieldDefaultValue:=DbFieldDefault.NoDefault, p_dataType:=GetType(Guid)))
		m_DbFields.Add(New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(Byte), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Provides a Switch Type."))
		m_DbFields.Add(New DBField(TableName, Fields.Card_Type.ToString, True, GetType(Byte), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Provides a Card Type."))
		m_DbFields.Add(New DBField(TableName, Fields.Card_Name.ToString, True, GetType(String), 30, DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Provides a Card Name."))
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
        ' The three columns are unique together, not each alone. The same Card_Name may appear
        ' with Switch_Type and Card_Type of (1, 2) and again with (1, 3), but not twice with (1,
        ' 2).
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Switch_Type), Fn(Fields.Card_Name), Fn(Fields.Card_Type)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
	End Sub
    ''' <summary>
    ''' This table declares no foreign keys and no indexes, so both hooks are left empty.
    ''' </summary>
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
			' With IncludeTableInName the result is TableName, a dot, then the PermName, for
			' example Switch Cards followed by a dot and the Card_Name PermName.
			Fn = DBFields(WhichField.ToString).PermName
			If IncludeTableInName Then Fn = TableName & "." & Fn
		End Get
	End Property
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' The pieces are joined with no added spaces, so Operator must carry any spacing it needs.
		' SQLJoin(Fields.GUID, " = ", x) gives the qualified GUID name, then " = ", then x.
		SQLJoin = Fn(WhichField, True) & [Operator] & Value
		End Function

    ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides a Switch Type, a Card Type, and a Card Name."
        End Get
    End Property
#End Region
End Class
End Namespace
