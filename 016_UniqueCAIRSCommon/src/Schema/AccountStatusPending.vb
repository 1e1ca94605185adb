Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Text
Namespace Schema
Partial Public Class View
    'Define a view that will hold information from the tables billing account, AccountStatusManagement, Account Status change type
    'such as the GUID and account number of the billing account, Any status changes in pending (where date applied is still null), 
    'the new status, reason for status change, date of status change
    Partial Public Class AccountStatusPending
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Member names double as the column names in the view and the keys for ViewFieldItem.
        ''' </summary>
        Public Enum Fields

            GUID
            Account_Number
            Status
            Date_Requested
            Status_Change_Type

        End Enum
        Private Function GetFields() As DBFieldCollection
            Dim t_BillingAccount As New BillingAccount
            Dim t_AsMgt As New AccountStatusManagement
            Dim t_AsChgeType As New AccountStatusChangeType
            ' This local collection shadows the class field. ViewFields stores the returned value.
            Dim m_DbFields As New DBFieldCollection
            m_DbFields.Add(t_BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(t_BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            ' The status column is retyped as Byte and given a dropdown over BillingAccount.Status
            ' values before it is added.
            Dim dmStatus = t_AsMgt(AccountStatusManagement.Fields.Status)
            Dim dm1 = New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))
            dmStatus.DataType = GetType([Byte])
            dmStatus.DropdownManager = dm1
            m_DbFields.Add(
                dmStatus,
                Fields.Status.ToString)
            m_DbFields.Add(t_AsMgt(AccountStatusManagement.Fields.Date_Requested), Fields.Date_Requested.ToString)
            m_DbFields.Add(t_AsChgeType(AccountStatusChangeType.Fields.Status_Change_Type), Fields.Status_Change_Type.ToString)
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Returns the sql select query text for creating the view 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>on the account status management table the effective date is date applied which we cant get as 
        ''' we are limiting to all status change , which are in pending where date applied is null </remarks>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim t_BillingAccount As New BillingAccount
                Dim t_AsMgt As New AccountStatusManagement
                Dim t_AsChgeType As New AccountStatusChangeType

                Dim strSql As New System.Text.StringBuilder(1024)

                strSql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                strSql.Append(FROM)
                ' Inner join, so accounts with no status change rows do not appear at all.
                strSql.Append(ADOMod.SQLInnerJoin(t_BillingAccount.TableName, t_BillingAccount.Fn(BillingAccount.Fields.GUID), t_AsMgt.TableName, t_AsMgt.Fn(AccountStatusManagement.Fields.BillingAccountGUID), True, Nothing, False))
                ' Left join keeps a pending change whose change type row is missing, with
                ' Status_Change_Type null.
                strSql.Append(ADOMod.SQLLeftOuterJoin(t_AsMgt.TableName, t_AsMgt.Fn(AccountStatusManagement.Fields.AccountStatusChangeTypeGUID), t_AsChgeType.TableName, t_AsChgeType.Fn(AccountStatusChangeType.Fields.GUID), False, Nothing))

                'Any status change in pending, that is not applied. 
                strSql.Append(WHERE)
                strSql.Append(t_AsMgt.Fn(AccountStatusManagement.Fields.Date_Applied) & " IS NULL")
                strSql.Append([AND])
                ' Only accounts whose Account_Type is 0 are listed. The value is passed as a Byte
                ' to match the column.
                strSql.Append(ADOMod.SQLExpr(t_BillingAccount.Fn(BillingAccount.Fields.Account_Type), "=", CByte(0), GetType([Byte])))

                Return strSql.ToString()

            End Get

        End Property
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props = New MetaSchemaProperties
            ' Tagged with both account action classes, the same pair the other account views use.
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BilledAssignmentAccount")
            Return props
        End Function

        ''' <summary>
        ''' Returns the filed name for the given field.  This syntax depends on the data provider and the server. 
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal whichField As AccountStatusPending.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' The qualifier is the literal text AccountStatusPending, not ViewName, so it does
                ' not follow a change of view name.
                If includeViewName Then
                    Return "AccountStatusPending." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        Public ReadOnly Property ViewFieldItem(ByVal whichField As AccountStatusPending.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields

                End If
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property
    End Class
End Class
End Namespace
