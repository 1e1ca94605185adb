' Defines the schema of a table that holds, for each billing account and call type, whether that
' call type is left off the printed bill. GetFields registers the columns the first time DBFields
' is read, and Fn resolves enum members through that collection for the constraint, foreign key
' and index methods. Only one row is allowed for each pairing of account and call type. The link
' to the billing account passes Rule.Cascade for both of its rules.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class BillingAccountExcludeCallTypes
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Tagged with the single action class "BillingAccount".
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As New MetaSchemaProperties
        props.ActionClass.Add("BillingAccount")
        Return props
    End Function

#Region " Table and Field Definitions "

    Public Enum Fields
        GUID
        BillingAccountGUID
        CallTypeGUID
        Exclude_From_Bill
        CallTypeAutoBill
    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        ' GUID takes a generated default and is the single-column unique key set up in
        ' CreateTableConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid),
                                    p_fieldDescription:="The account that is associated to a call type and a reimbursable type."))
        m_DbFields.Add(New DBField(TableName, Fields.CallTypeGUID.ToString, True, GetType(Guid),
                                   p_schemaRelationship:=UCE_CallTypes.GUIDRelationship(Nothing),
                                   p_fieldDescription:="The call type that has a different type of service for the related account."))

        ' DbFieldDefault.Zero makes a new row start as false, meaning the call type is included on
        ' the bill.
        m_DbFields.Add(New DBField(TableName, Fields.Exclude_From_Bill.ToString, True, GetType(Boolean), , DbFieldDefault.Zero,
                                    p_fieldDescription:="Include in printed bill or not."))
        m_DbFields.Add(New DBField(TableName, Fields.CallTypeAutoBill.ToString, False, GetType(Boolean), , , , , , "Whether the call type is billed automatically."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Built on the first read and cached in m_DbFields; every Fn call below depends on this
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim objBuildArgs As BuildConstraintArgs
        objBuildArgs = New BuildConstraintArgs
        objBuildArgs.Table = dsNew.Tables(TableName)
        objBuildArgs.SetFieldsToIndex(Fn(Fields.GUID))
        objBuildArgs.FileGroup = "Billing"
        CreateUNIQUEConstraint(objBuildArgs)

        ' The second unique constraint spans BillingAccountGUID and CallTypeGUID, so a pairing of
        ' account A with call type X can appear only once; this overload takes no file group.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BillingAccountGUID), Fn(Fields.CallTypeGUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' The account link uses Rule.Cascade for both rules, while the call type link uses
        ' Rule.None for both.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)

        UCE_CallTypes.RelateToGUID(dsNew, TableName, Fn(Fields.CallTypeGUID), Rule.None, Rule.None)

    End Sub

    ''' <summary>
    ''' Two separate single-column, non-unique indexes, one for each foreign key column.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingAccountGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CallTypeGUID))
    End Sub

#End Region

#Region "Helper Methods"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Resolves the member to its registered PermName; when IncludeTableInName is True, it prefixes
    ''' TableName and a dot.
    ''' </summary>
    Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFn As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strFn = TableName & "." & strFn
            End If
            Return strFn
        End Get
    End Property
    ''' <summary>
    ''' Joins the parts with no spaces or quoting added, e.g. SQLJoin(Fields.GUID, "=", "X.GUID")
    ''' gives TableName &amp; "." &amp; the GUID PermName &amp; "=X.GUID".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Used to exclude various call types from printed bill."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#End Region


End Class
End Namespace
