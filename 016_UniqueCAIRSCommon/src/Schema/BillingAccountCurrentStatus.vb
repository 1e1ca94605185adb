' Defines a view with one row per billing account, giving its GUID, its current status and the
' date tied to that status. The status and date columns are not plain columns but correlated CASE
' subqueries over the account status management table, built as text by two helper functions and
' stored as expression fields with no table name. ViewFields lazily caches these three fields in
' m_DbFields, and CreateViewSelectQueryText turns them into a select list over the billing account
' table alone.
Imports System.Text
Namespace Schema
Partial Public Class View

    Partial Public Class BillingAccountCurrentStatus
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns fresh metadata listing BillingAccount then BilledAssignmentAccount as action
        ''' classes.
        ''' </summary>
        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim property1 As New Meta.DBSchema.MetaSchemaProperties
            property1.ActionClass.Add("BillingAccount")
            property1.ActionClass.Add("BilledAssignmentAccount")
            Return property1
        End Function

        ''' <summary>
        ''' The FROM clause names only the billing account table; the subquery columns refer back to
        ''' it through table-qualified GUID references, so this table name must match the one those
        ''' references use.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schBillingAccount As New BillingAccount
                Dim schAccountStatusManagement As New AccountStatusManagement
                Dim filterDeleted As Boolean = False
                Dim sB As New StringBuilder(1500)

                'Build from createSelectClause()
                sB.Append(CreateSelectClause(ViewFields, databaseType))

                'Build From Clause
                sB.Append(FROM)
                sB.Append(schBillingAccount.TableName)

                Return sB.ToString()

            End Get
        End Property

        ''' <summary>
        ''' With includeViewName the prefix is the fixed text "BillingAccountCurrentStatus.",
        ''' independent of ViewName; e.g. Fields.GUID with True gives
        ''' "BillingAccountCurrentStatus.GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As BillingAccountCurrentStatus.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BillingAccountCurrentStatus." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Three fields in order: the account GUID, then the two computed expressions, each keyed
        ''' by its Fields name.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection

            Dim schBilledAccount As New BillingAccount

            m_DbFields = New Utilities.DBFieldCollection

            ' The GUID is taken unqualified from the billing account table and keeps the type
            ' Guid.
            m_DbFields.Add(New Utilities.DBField(schBilledAccount.TableName,
                                                 schBilledAccount.Fn(BillingAccount.Fields.GUID, False),
                                                 Fields.GUID.ToString, GetType(Guid)))

            ' An empty table name marks this as a computed expression; typed Byte to carry the
            ' status value or the fallback 0.
            m_DbFields.Add(New Utilities.DBField(String.Empty,
                                                 fieldCurrentStatus(),
                                                 Fields.Current_Status.ToString(),
                                                 GetType(Byte)))

            ' The effective date is recorded with the type String in the collection.
            m_DbFields.Add(New Utilities.DBField(String.Empty,
                                                 fieldCurrentEffectiveDate(),
                                                 Fields.Effective_Date.ToString(),
                                                 GetType(String)))

            Return m_DbFields
        End Function

        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As BillingAccountCurrentStatus.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Returns, as SQL text, the Status of this account's status row with the latest non-null
        ''' Date_Applied, or 0 when the account has no status rows at all. Example: rows with Status
        ''' 2 applied earlier and Status 5 applied later give 5. If rows exist but every
        ''' Date_Applied is null, the count test passes but the inner select finds nothing, so the
        ''' value is NULL rather than 0.
        ''' </summary>
        Private Function fieldCurrentStatus() As String

            Dim sb As New StringBuilder(1500)
            Dim schBilledAccount As New BillingAccount
            Dim schAccountStatusManagement As New AccountStatusManagement

            ' The COUNT test decides between the subquery and the fallback, counting rows for the
            ' account regardless of Date_Applied.
            sb.Append("CASE WHEN ((SELECT COUNT(*) FROM ")
            sb.Append(schAccountStatusManagement.TableName)
            sb.Append(WHERE)
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True))
            sb.Append(EQUAL)
            sb.Append(schBilledAccount.Fn(BillingAccount.Fields.GUID, True))
            sb.Append(") > 0 )")

            ' TOP 1 with the descending Date_Applied order picks the most recently applied row;
            ' TOP is SQL Server syntax.
            sb.Append(" THEN ( SELECT TOP 1 ")
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.Status, False))
            sb.Append(FROM)
            sb.Append(schAccountStatusManagement.TableName)
            sb.Append(WHERE)
            ' Table-qualified names make this a correlated subquery tied to the outer billing
            ' account row.
            sb.Append(schBilledAccount.Fn(BillingAccount.Fields.GUID, True))
            sb.Append(EQUAL)
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True))
            sb.Append([AND])
            ' Rows not yet applied are excluded from the choice.
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied, False))
            sb.Append(" IS NOT NULL ")
            sb.Append(ORDERBY)
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied, False))
            sb.Append(" DESC ")
            sb.Append(") ELSE 0 END ")
            Return sb.ToString

        End Function

        ''' <summary>
        ''' Same shape as fieldCurrentStatus but returns Date_Requested of the latest applied row,
        ''' with NULL as the fallback; both subqueries use the same filter and ordering so the
        ''' status and date describe the same row, and they must be changed together.
        ''' </summary>
        Private Function fieldCurrentEffectiveDate() As String

            Dim sb As New StringBuilder(1500)
            Dim schBilledAccount As New BillingAccount
            Dim schAccountStatusManagement As New AccountStatusManagement

            sb.Append("CASE WHEN ((SELECT COUNT(*) FROM ")
            sb.Append(schAccountStatusManagement.TableName)
            sb.Append(WHERE)
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True))
            sb.Append(EQUAL)
            sb.Append(schBilledAccount.Fn(BillingAccount.Fields.GUID, True))
            sb.Append(") > 0 )")

            sb.Append(" THEN ( SELECT TOP 1 ")
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Requested, False))
            sb.Append(FROM)
            sb.Append(schAccountStatusManagement.TableName)
            sb.Append(WHERE)
            sb.Append(schBilledAccount.Fn(BillingAccount.Fields.GUID, True))
            sb.Append(EQUAL)
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True))
            sb.Append([AND])
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied, False))
            sb.Append(" IS NOT NULL ")
            sb.Append(ORDERBY)
            sb.Append(schAccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied, False))
            sb.Append(" DESC ")
            ' NULL, not 0, is the fallback here because the column holds a date.
            sb.Append(") ELSE NULL END ")
            Return sb.ToString

        End Function

    End Class

End Class

End Namespace
