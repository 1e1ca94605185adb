' Describes the dial code table, where each row holds a code with its country, state, two-letter
' abbreviation and city, and belongs to one dial codes group. Columns are built lazily into
' m_DbFields and read through Fn and the default indexer. The constraint and foreign-key methods
' look the table up by TableName in the DataSet they are given. The shared RelateToGroupGUID and
' GUIDRelationship let other schema classes point a column at this table's GUID, as the call-dial
' association table does for its DialCodeGUID column.
Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_DialCodes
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
        ' Rebuilds m_DbFields from scratch; only DBFields calls it, and only while the cache is
        ' Nothing.
        m_DbFields = New Utilities.DBFieldCollection
        With m_DbFields
            .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            .Add(New Utilities.DBField(TableName, Fields.DialCodesGroupGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.EmptyString, UCE_DialCodesGroup.GUIDRelationship(), , , "GUID of related Dial Code Group."))
            ' Code holds at most 8 characters and Abbv at most 2, and both have True as their
            ' third argument. Country, State and City are 25 characters each, with False and an
            ' empty description.
            .Add(New Utilities.DBField(TableName, Fields.Code.ToString, True, GetType(System.String), 8, Utilities.DbFieldDefault.EmptyString, , , , "Unique location identifier for call."))
            .Add(New Utilities.DBField(TableName, Fields.Country.ToString, False, GetType(System.String), 25, Utilities.DbFieldDefault.EmptyString, , , , ""))
            .Add(New Utilities.DBField(TableName, Fields.State.ToString, False, GetType(System.String), 25, Utilities.DbFieldDefault.EmptyString, , , , ""))
            .Add(New Utilities.DBField(TableName, Fields.Abbv.ToString, True, GetType(System.String), 2, Utilities.DbFieldDefault.EmptyString, , , , "2 Digit Abbreviation"))
            .Add(New Utilities.DBField(TableName, Fields.City.ToString, False, GetType(System.String), 25, Utilities.DbFieldDefault.EmptyString, , , , ""))
        End With
        Return m_DbFields
    End Function

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lsMods As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        Dim CSI As Utility.ChangeSchemaItem
        ' The one change item pairs the name "RateTableGUID" with the current DialCodesGroupGUID
        ' field name.
        CSI = New Utility.ChangeSchemaItem("RateTableGUID", Fields.DialCodesGroupGUID.ToString, #7/7/2009#)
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
        ' Codes are unique only within a group. The same Code may repeat under two different
        ' DialCodesGroupGUID values, but not twice under one.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.DialCodesGroupGUID), Fn(Fields.Code)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links DialCodesGroupGUID to the group table's GUID, using the default delete and update
        ' rules of None.
        UCE_DialCodesGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.DialCodesGroupGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#Region " Indexer"
    ''' <summary>
    ''' GetFields adds only the first seven Fields members. ExtCode, ExchangeRateGUID, RateID and
    ''' CallPricingGroupGUID look up names that were never added.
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
        ' instance supplies this table's name and its GUID column. The key runs from
        ' p_TableToRelate.p_FieldToRelate to that GUID, with the given delete and update rules.
        Dim complex As New UCE_DialCodes
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, complex.TableName, p_FieldToRelate, complex.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
#End If

    ''' <summary>
    ''' Builds "&lt;table&gt;.&lt;column&gt;" followed by Operator and Value exactly as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim sJoin As String = ""
        ' No spaces are inserted, so Operator "=" and Value "'A'" give "<table>.<column>='A'".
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
            Return "Provides dial codes and call rate and location information."
        End Get
    End Property

    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        ' Builds the relationship that the association table attaches to its DialCodeGUID column.
        ' It uses this table's GUID as the key and names Code as the fourth argument.
        Dim complex As New UCE_DialCodes
        Return New Utilities.DBField.SchemaRelationship(complex, Fields.GUID.ToString, False, Fields.Code.ToString)
    End Function

    ''' <summary>
    ''' Member names are used as field keys through ToString in GetFields and the indexer.
    ''' </summary>
    Public Enum Fields
        GUID
        DialCodesGroupGUID
        Code
        Country
        State
        Abbv
        City
        ExtCode
        ExchangeRateGUID
        RateID
        CallPricingGroupGUID
    End Enum
End Class
End Namespace
