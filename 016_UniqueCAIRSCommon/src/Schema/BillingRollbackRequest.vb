' Describes the database table that records billing rollback requests: its columns, a unique GUID
' constraint placed in the Billing file group, two action class names, and the RollbackStatus
' codes kept in its Status column. Column definitions are built once per instance, the first time
' DBFields is read. Fn reads each column's PermName from those definitions rather than using the
' enum name, so Fn and SQLJoin also trigger that build.
Imports Unique.Utilities

Namespace Schema
Partial Public Class BillingRollbackRequest
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' GetFields registers each column under its member's name, and DBFieldItem looks columns up by
    ''' that name. A member added here without a matching column has no entry to find.
    ''' </summary>
    Public Enum Fields
        GUID
        Start_Date
        End_Date
        Account_Type
        Status
        Error_Message
        Rollback_Date
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ClassNames = New Meta.DBSchema.MetaSchemaProperties()
        ClassNames.ActionClass.Add("BillingAccount")
        ClassNames.ActionClass.Add("BillExecution")
        Return ClassNames
    End Function

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Both Byte columns get dropdowns. Account_Type takes its choices from
    ''' BillingAccount.Account_Type, and Status takes them from RollbackStatus through the shared
    ''' helper, so other code can build the same list.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Dim Fld As DBField
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , CType(0, DbFieldDefault)))
        m_DbFields.Add(New DBField(TableName, Fields.Start_Date.ToString, True, GetType(Date)))
        m_DbFields.Add(New DBField(TableName, Fields.End_Date.ToString, True, GetType(Date)))
        Fld = New DBField(TableName, Fields.Account_Type.ToString, False, GetType(Byte))
        Fld.DropdownManager = New DBField.DropdownManagerClass(GetType(BillingAccount.Account_Type))
        m_DbFields.Add(Fld)
        Fld = New DBField(TableName, Fields.Status.ToString, True, GetType(Byte))
        Fld.DropdownManager = DropdownManagerForRollbackStatus()
        m_DbFields.Add(Fld)
        m_DbFields.Add(New DBField(TableName, Fields.Error_Message.ToString, False, GetType(String), 1024))
        m_DbFields.Add(New DBField(TableName, Fields.Rollback_Date.ToString, True, GetType(Date)))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds the definitions, and later reads reuse them. Fn depends on this,
    ''' because it reads PermName from the result.
    ''' </summary>
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Uses the argument-object form so that a clustering option and the Billing file group can be
    ''' set alongside the single GUID column. The table named TableName must already be in dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim arg As New Utilities.ADOMod.BuildConstraintArgs
        arg.Table = dsNew.Tables(TableName)
        arg.ClusteringOption = CType(0, Utilities.ADOMod.ClusterType)
        arg.FileGroup = "Billing"
        arg.SetFieldsToIndex({Fn(Fields.GUID)})
        Call ADOMod.CreateUNIQUEConstraint(arg)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'There are no key relationships for this table.
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'We aren't going to create any indexes. As of 10-27-09, we haven't
        'determined any need for an index
    End Sub

    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Members take the values 0 to 5 in declared order, which fits the Byte type of Status. For
    ''' example, Roll_Back_Failed is stored as 2, so inserting or reordering members changes what
    ''' stored rows mean.
    ''' </summary>
    Public Enum RollbackStatus As Byte
        Roll_Back_In_Progress
        Roll_Back_Complete
        Roll_Back_Failed
        Pre_Rollback_Step_In_Progress
        Pre_Rollback_Step_Complete
        Pre_Rollback_Step_Failed
    End Enum

    ''' <summary>
    ''' Example: Fn(Fields.Status, True) builds DBFields if needed, takes the Status definition's
    ''' PermName, and puts TableName and a dot in front of it.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = String.Concat(TableName, ".", Fn)
        End Get
    End Property

    ''' <summary>
    ''' The parts are joined with no spaces, and Value is not quoted. For example, Fields.Status
    ''' with "=" and "2" gives the qualified Status column followed by "=2".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return String.Concat(Fn(WhichField, True), [Operator], Value)
    End Function

    ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' A new manager is built on every call.
    ''' </summary>
    Public Shared Function DropdownManagerForRollbackStatus() As Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(RollbackStatus))
    End Function

End Class
End Namespace
