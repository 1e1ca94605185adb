' Describes the BillingCycleHistory table to the schema framework, with one row per billing cycle
' run. The Fields enum names each column, GetFields turns those names into DBField definitions,
' and the constraint and index methods add keys to a DataSet that already holds a table of the
' same name. DBFields builds the field list once per instance and caches it, and every name lookup
' (DBFieldItem, Fn, SQLJoin) goes through that cache. GetChanges lists column renames so older
' databases can be matched to the current names, and the shared RelateToGUID lets child tables aim
' a foreign key at this table's GUID column.
Imports Unique.Utilities

Namespace Schema
Public Class BillingCycleHistory
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    '''<summary>Keeps track of each billing cycle that has been run.</summary>
    Public Const TblName As String = "BillingCycleHistory"
    ''' <summary>
    ''' Each member's ToString is both the column name handed to DBField and the key DBFieldItem
    ''' looks it up by. Renaming a member therefore renames the column and needs a matching
    ''' GetChanges entry. A member added here without a DBField in GetFields leaves DBFieldItem with
    ''' no field under that name.
    ''' </summary>
    Public Enum Fields
        GUID
        Requested_Start_Time
        Status
        Account_Type
        Actual_Start_Time
        Start_Type
        Total_Accounts_Processed
        Total_Accounts_In_Cycle
        Total_Unassigned_Accounts
        Total_Closed_Or_Suspended_Accounts_Not_Billed
        Total_Accounts_Already_Current
        Total_Bills_Succeeded
        Total_Bills_Failed
        Total_Incomplete_Bills_Rolled_Back
        Percentage_Completed
        Failed_On_Account
        AccountGroups
        LastUpdated
        ' Named by the client's run-entire-bill dialog (001 FrmRunEntireBill), which sets 0 on a new run.
        IsFullBill
    End Enum
    ''' <summary>
    ''' These values are stored in the Byte Status column and listed in its dropdown. New members
    ''' must stay within 0 to 255, and existing numbers must not move, or stored rows would read as
    ''' a different state. With implicit numbering, Started is 1, Completed 2, Failed 3, RolledBack
    ''' 4 and Partially_Complete 5.
    ''' </summary>
    Public Enum Status
        Not_Started = 0
        Started
        Completed
        Failed
        RolledBack
        Partially_Complete
        ' Named by the client's bill execution status window (001 FrmBillExecutionStatus) as running states; next free values.
        Preprocessing = 6
        PostProcessing = 7
    End Enum
    ''' <summary>
    ''' Stored in the Byte Start_Type column, where ManualStart takes the implicit value 1.
    ''' </summary>
    Public Enum StartType
        AutoStart = 0
        ManualStart
    End Enum

    ''' <summary>
    ''' Lists the action classes tied to this table: the BillingAccount class and this table itself.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mprops As New Meta.DBSchema.MetaSchemaProperties
        With mprops
            .ActionClass.Add("BillingAccount")
            .ActionClass.Add(TblName)
        End With
        Return mprops
    End Function

    ''' <summary>
    ''' Each entry maps an old column name to the current enum name. A database that still carries
    ''' Bills_Created or Total_Accounts can then be matched to Total_Accounts_Processed or
    ''' Total_Accounts_In_Cycle.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim chgItems As New List(Of Utility.ChangeSchemaItem)
        chgItems.Add(Utility.ChangeSchemaItem.RenamedField("Bills_Created", Fields.Total_Accounts_Processed.ToString(), New DateTime(2010, 10, 29)))
        chgItems.Add(Utility.ChangeSchemaItem.RenamedField("Total_Accounts", Fields.Total_Accounts_In_Cycle.ToString(), New DateTime(2010, 10, 29)))

        Return chgItems
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh collection on each call and stores it in m_DbFields. Callers go through
    ''' DBFields, which calls this only while the cache is Nothing. The order of the adds follows
    ''' the Fields enum.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Me.m_DbFields = New DBFieldCollection
        Me.m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Requested_Start_Time.ToString, True, GetType(DateTime), 0, DbFieldDefault.Manual, , , , "The date and time that the user wants this billing cycle to start."))
        ' Status, Account_Type and Start_Type are Byte columns whose dropdowns are built from
        ' enums, so the stored byte is the numeric value of the enum member.
        Me.m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, True, GetType(System.Byte), 0, DbFieldDefault.Unique, , , , "The current status of the billing cycle execution.", , New DBField.DropdownManagerClass(GetType(BillingCycleHistory.Status))))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Account_Type.ToString, True, GetType(System.Byte), 0, DbFieldDefault.Manual, , , , "The type of account to execute the billing cycle for.", , BillingAccount.DropdownManagerForAccountType()))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Actual_Start_Time.ToString, False, GetType(DateTime), 0, DbFieldDefault.Manual, , , , "The date that the system actually started the billing cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Start_Type.ToString, True, GetType(System.Byte), 0, DbFieldDefault.Manual, , , , "Determines whether the billing cycle was started automatically or by a manual request.", , BillingCycleHistory.DropdownManagerForStartType()))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Accounts_Processed.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "This is the number of bills completed for this billing cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Accounts_In_Cycle.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "This is the total number of bills to run for this billing cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Unassigned_Accounts.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "The number of accounts for which no bill was run because the account was never assigned in account management for any configured items."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Closed_Or_Suspended_Accounts_Not_Billed.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "The number of accounts for which no bill was run because the account was closed or suspended."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Accounts_Already_Current.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "The number of accounts processed in this cycle that are up to date and therefore do not need a bill to be run."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Bills_Succeeded.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "The total number of bills created successfully for this billing cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Bills_Failed.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "The total number of bills that were attempted but failed to run completely."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Total_Incomplete_Bills_Rolled_Back.ToString, False, GetType(System.Int32), , DbFieldDefault.Manual, , , , "When a billing cycle starts and ends, any bill that the system finds that is not complete will be rolled back, if possible.  This is the number of bills that were rolled back during this cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Percentage_Completed.ToString, False, GetType(System.Single), , DbFieldDefault.Manual, , , , "This is the percentage of bills completed for this billing cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Failed_On_Account.ToString, False, GetType(String), 255, DbFieldDefault.Manual, , , , "If the process failed, then this is the account number that it failed on."))
        ' These three columns leave out the length and default arguments, so they take DBField's
        ' own defaults rather than DbFieldDefault.Manual.
        m_DbFields.Add(New DBField(TableName, Fields.AccountGroups.ToString, False, GetType(Byte), , , , , , "The number of account groups of the billing cycle run."))
        m_DbFields.Add(New DBField(TableName, Fields.LastUpdated.ToString, False, GetType(DateTime), , , , , , "The date and time the run was last updated."))
        m_DbFields.Add(New DBField(TableName, Fields.IsFullBill.ToString, False, GetType(Byte), , , , , , "Whether the run bills every account in full (1) or not (0)."))
        Return Me.m_DbFields
    End Function

    ''' <summary>
    ''' Shared so callers can get the StartType dropdown without an instance; GetFields uses it for
    ''' Start_Type.
    ''' </summary>
    Public Shared Function DropdownManagerForStartType() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(StartType))
    End Function


    ''' <summary>
    ''' Field cache, filled lazily by DBFields; it is Nothing until first use.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If Me.m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
            Return Me.m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Adds a unique constraint on GUID alone, in the Billing file group. dsNew must already
    ''' contain a table named by TblName. Child foreign keys made through RelateToGUID point at this
    ''' unique column.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim ConstraintArgs As New ADOMod.BuildConstraintArgs
        ConstraintArgs.Table = dsNew.Tables(TableName)
        ConstraintArgs.SetFieldsToIndex({Fn(Fields.GUID, False)})
        ConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(ConstraintArgs)
    End Sub

    ''' <summary>
    ''' Declares no foreign keys of its own; child tables link to this one through RelateToGUID
    ''' instead.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    ''' <summary>
    ''' The index on Requested_Start_Time is non-unique, so several runs may share the same
    ''' requested time.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Requested_Start_Time, False)})
    End Sub

    'Allows access to a specific field by name.
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    'Returns the FieldNames
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Takes PermName from the cached DBField rather than the enum text. Example: if Status
            ' has PermName Status, Fn(Fields.Status, True) returns BillingCycleHistory.Status.
            Dim FieldName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
            Return FieldName
        End Get
    End Property

    ''' <summary>
    ''' Helper to build a join statement.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Example: the result has the form "BillingCycleHistory.<PermName>" followed by Operator and Value
        ' exactly as passed.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Same text as the summary on TblName; change both together.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "Keeps track of each billing cycle that has been run."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#Region " Static Public Methods "

    ''' <summary>
    ''' Adds a foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID column,
    ''' and passes the delete and update rules through unchanged. A new instance is created only so
    ''' Fn can read the GUID column's PermName, which builds this table's whole field list on every
    ''' call. BillingCycleHistoryDetail and BillingCycleHistoryFailedAccount call it with Cascade
    ''' for both rules, so deleting a cycle row deletes their rows too.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim LocalFS As New BillingCycleHistory
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, _
                                                           LocalFS.TableName, p_GUIDFieldToRelate, _
                                                            LocalFS.Fn(Fields.GUID, False), _
                                                            DeleteRule, "", UpdateRule)
    End Sub

#End Region
End Class
End Namespace
