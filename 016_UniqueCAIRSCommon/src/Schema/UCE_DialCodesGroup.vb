' Describes the dial codes group table: a GUID plus a group name of up to 30 characters that is
' unique across the table, which dial code rows and association rows point to. The field list is
' built once into m_DbFields and read through Fn, the default indexer and SQLJoin. This table
' defines no foreign keys or indexes of its own. Other schema classes call the shared
' RelateToGroupGUID and GUIDRelationship to reference its GUID column.
Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_DialCodesGroup
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    Public Sub New()
    End Sub

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props As New Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("ActiveCalls")
        Return props
    End Function

#Region " Table Def"
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Utilities.DBFieldCollection
        ' Rebuilds m_DbFields; only DBFields calls it, and only while the cache is Nothing.
        m_DbFields = New Utilities.DBFieldCollection
        With m_DbFields
            .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            .Add(New Utilities.DBField(TableName, Fields.Dial_Codes_Group.ToString, True, GetType(String), 30, Utilities.DbFieldDefault.EmptyString, , , , "Name of Rate Table."))
        End With
        Return m_DbFields
    End Function

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lsMods As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        Dim CSI As Utility.ChangeSchemaItem
        ' Pairs the name "RateTableName" with the current Dial_Codes_Group field name.
        CSI = New Utility.ChangeSchemaItem("RateTableName", Fields.Dial_Codes_Group.ToString, #6/23/2009#)
        lsMods.Add(CSI)
        Return lsMods
    End Function

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read builds the field list, and later reads return the same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' Group names are unique across the whole table, so two groups cannot share a name even
        ' when their GUIDs differ.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Dial_Codes_Group)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region " Indexer"
    ''' <summary>
    ''' Name is listed in Fields but never added by GetFields, so only GUID and Dial_Codes_Group can
    ''' be found.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            'Just make a call to the DBFields values collection.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            'Just make a call to the DBFields values collection and return the Perm name.
            Dim PermName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                ' A PermName of P becomes "<table>.P" when IncludeTableInName is set.
                PermName = TableName & "." & PermName
            End If
            Return PermName
        End Get
    End Property
#End Region

#If 1 = 1 Then
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Common extension method that sets all Foreign key constraints.
    ''' </summary>
    ''' <param name="p_dsNew"></param>
    ''' <param name="p_TableToRelate"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Sub RelateToGroupGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Data.Rule = Data.Rule.None, Optional ByVal UpdateRule As Data.Rule = Data.Rule.None)
        ' The #If 1 = 1 condition is always true, so this method is always compiled.
        ' UCE_DialCodes.CreateForeignKeyConstraints calls it with the default rules of None, tying
        ' the caller's column to this table's GUID, which is read from a throwaway instance.
        Dim tbl As New UCE_DialCodesGroup
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_FieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
#End If

    ''' <summary>
    ''' Builds a comparison on the table-qualified column, for example
    ''' "&lt;table&gt;.&lt;column&gt;" &amp; Operator &amp; Value. Value is appended exactly as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim sJoin As String = ""
        ' Nothing is inserted between the parts, so Operator "<>" and Value "''" give
        ' "<table>.<column><>''".
        sJoin = Fn(WhichField, True) + [Operator] + Value
        Return sJoin
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Provides Rate Table name."
        End Get
    End Property

    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        ' Returns a relationship keyed on GUID, with Dial_Codes_Group as the fourth argument.
        ' UCE_DialCodes and the association table attach it to their DialCodesGroupGUID columns.
        Dim complex As New UCE_DialCodesGroup
        Return New Utilities.DBField.SchemaRelationship(complex, Fields.GUID.ToString, False, Fields.Dial_Codes_Group.ToString)
    End Function

    Public Enum Fields
        GUID
        Dial_Codes_Group
        Name
    End Enum
End Class

End Namespace
