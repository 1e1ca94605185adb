' Describes a hidden link table that pairs one billing account with one subscriber. Separate
' unique constraints on BillingAccountGUID and on SubscriberGUID let each account and each
' subscriber appear in at most one row. The foreign keys apply Rule.None to the account link and
' Cascade to the subscriber link. Column names come from the Fields enum, and DBFields builds the
' columns on first read and caches them in m_DbFields.
Imports Unique.Utilities

Namespace Schema
Partial Public Class BillingAccountSubscriberAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Table and Constraints Creation"
#Region "Metaschema"
    ''' <summary>
    ''' The table is tagged with two action classes, BillingAccount and Subscribers.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New Meta.DBSchema.MetaSchemaProperties
        ret.ActionClass.Add("BillingAccount")
        ret.ActionClass.Add("Subscribers")
        Return ret
    End Function
#End Region

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Being Shared, TblName gives static helpers and the instance TableName the same literal.
    ''' </summary>
    Public Shared ReadOnly Property TblName() As String
        Get
            Return "BillingAccountSubscriberAssoc"
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, BillingAccountSubscriberAssoc.Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NEWGUID))
        m_DbFields.Add(New DBField(TableName, BillingAccountSubscriberAssoc.Fields.BillingAccountGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.USERDEFINED, BillingAccount.GUIDRelationship(True, Nothing)))
        m_DbFields.Add(New DBField(TableName, BillingAccountSubscriberAssoc.Fields.SubscriberGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.USERDEFINED, SubscriberMain.GUIDRelationship(Nothing), , , "Identifies the Subscriber for Billing Account."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'PrimaryKey
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(BillingAccountSubscriberAssoc.Fields.GUID)})
        'Unique Constraint for billing account. Allow one row each for given account.
        Dim buildArgs As New ADOMod.BuildConstraintArgs() With {.Table = dsNew.Tables(TableName)}
        ' Only this constraint is built through BuildConstraintArgs, which lets it set the
        ' "Billing" file group. The other two constraints use the table-and-fields overload.
        buildArgs.SetFieldsToIndex(New String() {Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID)})
        buildArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(buildArgs)
        ' Making SubscriberGUID unique as well as BillingAccountGUID turns the link into
        ' one-to-one instead of one-to-many.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for the account link, while subscriber deletes and key updates cascade into
        ' this table.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), System.Data.Rule.None, System.Data.Rule.None)
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'No changes to Index changes in Local schema.
    End Sub

#Region "Fields"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BillingAccountSubscriberAssoc.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.SubscriberGUID, True) returns "BillingAccountSubscriberAssoc." followed by that
    ''' field's PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As BillingAccountSubscriberAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmpStr As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then tmpStr = String.Concat(TableName, ".", tmpStr)
            Return tmpStr
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The operator and value are appended exactly as given, with no spacing added.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As BillingAccountSubscriberAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return String.Concat(Me.Fn(WhichField, True), [Operator], Value)
    End Function
#End Region

#Region "Schema Vars"
    ''' <summary>
    ''' False, unlike the other schema tables in this set, which return True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Subscriber and provides the associated Account Number."
        End Get
    End Property
#End Region


End Class
End Namespace
