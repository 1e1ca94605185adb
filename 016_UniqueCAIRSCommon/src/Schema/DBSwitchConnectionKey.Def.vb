' Defines the "Switch Connection Key" table, whose rows pair a Connection_Key string with a
' Description, and lets other tables point at it. Instance members describe columns and
' constraints through the lazily cached DBFields collection. The two shared members build a
' temporary instance only to read its table name and GUID column name. RelateToConnectionKeyGUID
' links a column of another table to this GUID inside a DataSet, and GUIDRelationship packages the
' GUID key together with the two other field names.
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema

Public Class SwitchConnectionKeyDefinition
	Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Fields Definition"
    Public Const TblName As String = "Switch Connection Key"
    Public Enum Fields
        GUID
        Connection_Key
        Description
	End Enum
#End Region
#Region "DBFields"
    ''' <summary>
    ''' Cache filled once by the DBFields getter. GetFields also assigns it, so a direct GetFields
    ''' call swaps in a fresh collection.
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
        ' Connection_Key is unique on its own (see CreateTableConstraints), so two rows cannot
        ' share a key even when their descriptions differ.
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Key.ToString, True, GetType(String), 25, DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Provides the Connection Key for the Switch Connection Key Definition."))
		m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, True, GetType(String), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Provides the Description for the Switch Connection Key Definition."))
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

    ''' <summary>
    ''' This table references no other table. Links run the other way, through
    ''' RelateToConnectionKeyGUID.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' These are two separate single-column constraints, so Connection_Key and GUID are each
        ' unique independently rather than as a pair.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Connection_Key)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
	End Sub

    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
		End Get
    End Property
    '''<summary> Returns the PermName for this field (SWNumber) or Table.Field</summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' The first call on an instance builds DBFields. With IncludeTableInName the PermName
            ' is prefixed by TableName and a dot.
            Fn = DBFields(WhichField.ToString).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
	End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The join uses Operator. Value is appended as given, so it must already be a
        ' column name or a formatted literal.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
		End Function
    ''' <summary>
    ''' Shared, so callers need no instance. Both rules default to Rule.None, so related rows are
    ''' not cascaded on delete or update unless the caller passes another Rule.
    ''' </summary>
    Public Shared Sub RelateToConnectionKeyGUID(ByVal p_dsNew As System.Data.DataSet,
                                          ByVal p_TableToRelate As String,
                                          ByVal p_FieldToRelate As String,
										  Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)

        ' A fresh instance is built only to read TableName and the GUID PermName. Its field
        ' collection is built by the Fn call on the next line.
        Dim g As New SwitchConnectionKeyDefinition
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, g.TableName, p_FieldToRelate, g.Fn(Fields.GUID), DeleteRule,
                                , UpdateRule)

	End Sub

    '<summary> Returns the cdbfields relationship to the Connection Key Definition GUID</summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim g As New SwitchConnectionKeyDefinition
        ' The relationship names GUID as the key and carries Connection_Key and Description as its
        ' accompanying field names, in that order.
        GUIDRelationship = New DBField.SchemaRelationship(g, Fields.GUID.ToString,
                                {Fields.Connection_Key.ToString, Fields.Description.ToString})
    End Function

    ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides the Connection Key and the Switch Connection Definition."
        End Get
    End Property
#End Region
End Class
End Namespace
