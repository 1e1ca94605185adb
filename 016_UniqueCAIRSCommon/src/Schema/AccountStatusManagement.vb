' Defines the table that records status changes requested for a billing account: its columns, its
' unique constraints, its foreign keys and its indexes. The DataSet-based methods look up
' dsNew.Tables(TableName), so they expect that table to be in the DataSet already. Each of them
' names columns through Fn, and Fn resolves an enum member through DBFields. DBFields builds the
' column list on first read and caches it in m_DbFields. GetChanges separately reports earlier
' column names along with the date of each change.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Schema
Partial Public Class AccountStatusManagement
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

#Region "Metaschema"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New Meta.DBSchema.MetaSchemaProperties
        ret.ActionClass.Add("BillingAccount")
        Return ret
    End Function
#End Region

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Adds one DBField per column, taking each name from the Fields enum's ToString. Only the
    ''' first eight enum members get a column here.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NEWGUID))
        ' UserGUID carries a relationship to UserLookup, so its value points at a user row rather
        ' than being a free GUID.
        m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString(), False, GetType(Guid), 0, DbFieldDefault.USERDEFINED, UserLookup.GUIDRelationship(Nothing), , , "Identifies The User who changed account status."))
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.USERDEFINED, , , , "Reference to the billing account."))

        ' Status is stored as a Byte, and its dropdown choices come from the DTO
        ' BillingAccount.Status type.
        Dim statusDropdown As New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))
        m_DbFields.Add(New DBField(TableName, Fields.Status.ToString(), True, GetType(Byte), 0, DbFieldDefault.USERDEFINED, , , , "The account status that will be applied at the effective date.", False, statusDropdown))

        m_DbFields.Add(New DBField(TableName, Fields.Date_Requested.ToString(), True, GetType(Date), 0, DbFieldDefault.USERDEFINED, , , , "The requested status change date."))
        ' As shown in AccountStatusChangeType.GUIDRelationship, this relationship limits dropdown
        ' results and displays Status_Change_Type. Passing Nothing leaves
        ' CustomTranslatedFieldName unset.
        m_DbFields.Add(New DBField(TableName, Fields.AccountStatusChangeTypeGUID.ToString(), False, GetType(Guid), 0, DbFieldDefault.USERDEFINED, AccountStatusChangeType.GUIDRelationship(True, Nothing), , , "Reference to the type of change that was made."))
        m_DbFields.Add(New DBField(TableName, Fields.Date_Applied.ToString(), False, GetType(Date), 0, DbFieldDefault.USERDEFINED, , , , "The date that this status change was applied."))

        'Log type field
        m_DbFields.Add(New DBField(TableName, Fields.Note.ToString(), False, GetType(String), 0, DbFieldDefault.USERDEFINED, , , , "Log field for notifications."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Only the first entry links an old name to a current field: Effective_Date is tied to
    ''' Date_Requested. The other two entries carry just a name and a date.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim tmpList As New List(Of Utility.ChangeSchemaItem)
        tmpList.Add(New Utility.ChangeSchemaItem("Effective_Date", Fields.Date_Requested.ToString, #7/8/2016#))
        tmpList.Add(New Utility.ChangeSchemaItem("Effective_Time", #8/11/2016#))
        tmpList.Add(New Utility.ChangeSchemaItem("Time_Requested", #8/11/2016#))
        Return tmpList
    End Function

    ''' <summary>
    ''' The first read builds the fields and later reads reuse the cached m_DbFields.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(AccountStatusManagement.Fields.GUID)})
        ' The pair BillingAccountGUID plus Date_Applied must be unique, which allows one applied
        ' change per account per date.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(AccountStatusManagement.Fields.BillingAccountGUID), Fn(Fields.Date_Applied)}, False, Nothing)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade on both rules means that deleting or re-keying a billing account carries through
        ' to its status rows. The change type link uses None for both rules.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(AccountStatusManagement.Fields.BillingAccountGUID), Data.Rule.Cascade, Data.Rule.Cascade)
        AccountStatusChangeType.RelateToGUID(dsNew, TableName, Fn(AccountStatusManagement.Fields.AccountStatusChangeTypeGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Both foreign-key columns get non-unique indexes because many status rows can share one
        ' account or one change type.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.AccountStatusChangeTypeGUID)})
    End Sub

#Region "Fields"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As AccountStatusManagement.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName. When IncludeTableInName is True it returns TableName, a dot,
    ''' then PermName instead.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As AccountStatusManagement.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmpStr As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then tmpStr = String.Concat(TableName, ".", tmpStr)
            Return tmpStr
        End Get
    End Property
#End Region

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return String.Concat(Me.Fn(WhichField, True), [Operator], Value)
    End Function

#Region "Schema Vars"
    Public ReadOnly Property Description As String
        Get
            Return "Manages changes to account status."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
#End Region
    Public Enum Fields
        GUID
        UserGUID
        BillingAccountGUID
        Status
        Date_Requested
        AccountStatusChangeTypeGUID
        Date_Applied
        Note
        PersonGUid
        AccountGUID
        billing_account_guid
        change_type
        AccountNumber
        DateCreated
        AccountStatusId
        ReasonCode
    End Enum
End Class
End Namespace
