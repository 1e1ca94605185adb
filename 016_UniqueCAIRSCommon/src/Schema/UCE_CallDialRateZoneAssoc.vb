' Describes the association table that links a call pricing group to a dial code and, optionally,
' to a rate group and a zone group, and turns that description into DataSet constraints, foreign
' keys and indexes. GetFields builds the column list, and DBFields caches it in m_DbFields. Fn,
' the default indexer and SQLJoin all read column names through that cache. The three Create
' methods each look the table up by TableName in the DataSet they are given, so the table and its
' columns must already be there before they run.
Imports Unique.Utilities

Namespace Schema
Partial Public Class UCE_CallDialRateZoneAssoc
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    Public Sub New()
    End Sub

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        ' A new properties object is built on each call and tagged with the ActionClass
        ' "ActiveCalls".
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
        ' Replaces m_DbFields outright, so calling this again would discard the cached collection;
        ' DBFields only calls it while the cache is Nothing.
        m_DbFields = New Utilities.DBFieldCollection
        With m_DbFields
            .Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Each related-key column carries a relationship object from the parent schema class
            ' and a description. The third argument is True for the first four columns and False
            ' for RateGroupsGUID and ZoneGroupsGUID.
            .Add(New Utilities.DBField(TableName, Fields.CallPricingGroupGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.EmptyString, UCE_CallPricingGroup.GUIDRelationship(), , , "GUID of related Call Pricing Group."))
            .Add(New Utilities.DBField(TableName, Fields.DialCodesGroupGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.EmptyString, UCE_DialCodesGroup.GUIDRelationship(), , , "GUID of related Dial Code Group."))
            .Add(New Utilities.DBField(TableName, Fields.DialCodeGUID.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.EmptyString, UCE_DialCodes.GUIDRelationship(), , , "GUID of related Dial Code."))
            .Add(New Utilities.DBField(TableName, Fields.RateGroupsGUID.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.EmptyString, UCE_RateGroups.GUIDRelationship(), , , "GUID of related Rate Groups."))
            .Add(New Utilities.DBField(TableName, Fields.ZoneGroupsGUID.ToString, False, GetType(System.Guid), , Utilities.DbFieldDefault.EmptyString, UCE_ZoneGroups.GUIDRelationship(), , , "GUID of related Zone Groups."))
        End With
        Return m_DbFields
    End Function

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        ' No schema changes are recorded for this table, so callers always get an empty list.
        Dim lsMods As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        Return lsMods
    End Function
#End Region

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read builds the field list, and later reads return that same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Besides the unique GUID, the pair (CallPricingGroupGUID, DialCodeGUID) must be unique. A
        ' dial code may appear in many pricing groups, but only once within any one group.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CallPricingGroupGUID), Fn(Fields.DialCodeGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rules are passed explicitly: None for the pricing group, and SetNull as the fourth
        ' argument for the rate and zone groups, the two columns whose third DBField argument is
        ' False. The dial code link takes the None defaults of UCE_DialCodes.RelateToGroupGUID.
        ' DialCodesGroupGUID gets only an index here and no foreign key.
        UCE_CallPricingGroup.RelateToGroupGUID(dsNew, TableName, Fn(Fields.CallPricingGroupGUID), Data.Rule.None, Data.Rule.None)
        UCE_DialCodes.RelateToGroupGUID(dsNew, TableName, Fn(Fields.DialCodeGUID))
        UCE_RateGroups.RelateToGroupGUID(dsNew, TableName, Fn(Fields.RateGroupsGUID), Data.Rule.SetNull, Data.Rule.None)
        UCE_ZoneGroups.RelateToGroupGUID(dsNew, TableName, Fn(Fields.ZoneGroupsGUID), Data.Rule.SetNull, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Two single-column indexes come first, then one on DialCodeGUID built through
        ' BuildIndexArgs.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CallPricingGroupGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DialCodesGroupGUID)})

        Dim bi As New ADOMod.BuildIndexArgs
        bi.Table = dsNew.Tables(TableName)
        bi.SetFieldsToIndex(New String() {Fn(Fields.DialCodeGUID)})
        ' The other four association columns are passed as additional include fields, so the
        ' DialCodeGUID index also names every column except GUID.
        bi.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.CallPricingGroupGUID), Fn(Fields.DialCodesGroupGUID), Fn(Fields.RateGroupsGUID), Fn(Fields.ZoneGroupsGUID)})
        ADOMod.CreateIndexNonUnique(bi)
    End Sub

#Region " Indexer"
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
                ' With IncludeTableInName set, a PermName of P comes back as "<table>.P".
                PermName = TableName & "." & PermName
            End If
            Return PermName
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Compares the table-qualified column with Operator. Value is appended exactly as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim sJoin As String = ""
        ' No spaces are added, so Operator "=" and Value "5" give "<table>.<column>=5"; any
        ' spacing or quoting must arrive with the arguments.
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
            Return "Provides association between Call Pricing Group and the Dial Code, Rate Group, and Zone Group."
        End Get
    End Property
    ''' <summary>
    ''' Member names double as field keys, because GetFields and the indexer both use
    ''' WhichField.ToString.
    ''' </summary>
    Public Enum Fields
        GUID
        CallPricingGroupGUID
        DialCodesGroupGUID
        DialCodeGUID
        RateGroupsGUID
        ZoneGroupsGUID
    End Enum
End Class

End Namespace
