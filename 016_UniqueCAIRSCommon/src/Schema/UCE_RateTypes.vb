' Describes the rate types table: a GUID plus a rate type label of up to 10 characters that is
' unique across the table. Columns are built lazily into m_DbFields and resolved to permanent
' names through Fn and the default indexer. The table adds no foreign keys or indexes of its own.
' The shared RelateToGroupGUID and GUIDRelationship let other schema classes reference its GUID
' column.
Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_RateTypes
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
        ' Replaces m_DbFields outright; only DBFields calls it, and only while the cache is
        ' Nothing.
        m_DbFields = New Utilities.DBFieldCollection
        With m_DbFields
            .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            .Add(New Utilities.DBField(TableName, Fields.Rate_Type.ToString, True, GetType(System.String), 10, Utilities.DbFieldDefault.EmptyString, , , , "Pricing identifier that associates to Zone Group and Rate Group"))
        End With
        Return m_DbFields
    End Function

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lsMods As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        Dim CSI As Utility.ChangeSchemaItem
        ' Pairs the name "RateType" with the current Rate_Type field name.
        CSI = New Utility.ChangeSchemaItem("RateType", Fields.Rate_Type.ToString, #6/23/2009#)
        lsMods.Add(CSI)
        Return lsMods
    End Function
#End Region

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read builds the field list, and later reads reuse it.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' Each label may be used by one row only, so a second row with the same Rate_Type breaks
        ' this constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Rate_Type)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#Region " Indexer"
    ''' <summary>
    ''' ExtRateType is not added by GetFields, so only GUID and Rate_Type are present.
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
                ' A PermName of P comes back as "<table>.P" when IncludeTableInName is set.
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
        ' The #If 1 = 1 condition is always true, so this method is always compiled. A throwaway
        ' instance supplies the table name and GUID column that the caller's p_FieldToRelate will
        ' reference, with the given delete and update rules.
        Dim tbl As New UCE_RateTypes
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_FieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
#End If

    ''' <summary>
    ''' Compares the table-qualified column with Operator. Value is appended exactly as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim sJoin As String = ""
        ' No spaces are added, so Operator "=" and Value "'X'" give "<table>.<column>='X'".
        sJoin = Fn(WhichField, True) + [Operator] + Value
        Return sJoin
    End Function

    Public Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        ' Unlike the dial code classes, this method is Public and uses the three-argument
        ' SchemaRelationship constructor, pairing GUID with Rate_Type.
        Dim tbl As New UCE_RateTypes
        Return New Utilities.DBField.SchemaRelationship(tbl, Fields.GUID.ToString, Fields.Rate_Type.ToString)
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Pricing identifier that associates to Zone Group and Rate Group. Entries depend rate changes throughout the day."
        End Get
    End Property

    Public Enum Fields
        GUID
        Rate_Type
        ExtRateType
    End Enum
End Class

End Namespace
