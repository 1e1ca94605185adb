' Defines the SwitchPortCaptureMain table, the parent record of a port capture, linking one switch
' to the request that produced it. The columns are built once, on the first read of DBFields, and
' reused for name lookups. The shared RelateToSwitchPortCaptureMainGuid lets a child table such as
' SwitchPortCaptureDetail add a foreign key to this table's GUID. The constraint methods need a
' table named TableName to be present in the DataSet first.
Imports Unique.Utilities
Imports Unique.CUtil

Namespace Schema
Partial Public Class SwitchPortCaptureMain
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition

    Public Sub New()

    End Sub

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props As New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("Switch")

        Return props
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Shared ReadOnly Property TblName() As String
        Get
            Return "SwitchPortCaptureMain"
        End Get
    End Property

    ''' <summary>
    ''' Stores the new collection in m_DbFields and returns it. All three columns are Guid-typed and
    ''' take their names from the Fields enum.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureMain.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureMain.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, Nothing, , , "Identifies the Switch for the Switch Port Capture Main."))
        m_DbFields.Add(New DBField(TableName, SwitchPortCaptureMain.Fields.RequestGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, Nothing, , , "Identifies the Request for the Switch Port Capture Main."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            'This code will make it so the field list is lazy loaded.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' SwitchGUID is unique by itself, so a given switch can appear in at most one capture main
        ' row.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The switch link uses Rule.None, while the request link cascades, so changes to a request
        ' row are carried to its capture rows.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        SwitchRequest.RelateToRequestGUID(dsNew, TableName, Fn(Fields.RequestGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' The key is the enum member's name, the same string GetFields passed when it created the
    ''' field.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.RequestGUID, True) returns "SwitchPortCaptureMain." followed by that
    ''' field's PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldname As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                fieldname = TableName & "." & fieldname
            End If
            Return fieldname
        End Get
    End Property

    ''' <summary>
    ''' This builds "Table.Field&lt;Operator&gt;Value". Value is appended as given, so it must already be a
    ''' valid SQL operand such as another qualified column.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spacing is added between the three parts.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Called by child tables to point one of their columns at this table's GUID. The delete and
    ''' update rules default to Rule.Cascade when the caller omits them.
    ''' </summary>
    Friend Shared Sub RelateToSwitchPortCaptureMainGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_SwitchPortCaptureMainGUIDFieldToRelate As String, _
                                      Optional ByVal deleteRule As Rule = Rule.Cascade, Optional ByVal updateRule As Rule = Rule.Cascade)
        ' A new instance supplies this table's name and its GUID column name through Fn, so the
        ' parent side never has to be spelled out by the caller.
        Dim its As New SwitchPortCaptureMain
        ' The child table and column come first, then this table and its GUID column. Both tables
        ' must already be in p_dsNew.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, its.TableName, p_SwitchPortCaptureMainGUIDFieldToRelate, its.Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Switch and Associates it with the Switch Port Capture Main.  Also Identifies the Requests for the Switch Port Capture Main."
        End Get
    End Property
    Public Enum Fields
        SwitchGUID
        GUID
        RequestGUID
    End Enum
End Class
End Namespace
