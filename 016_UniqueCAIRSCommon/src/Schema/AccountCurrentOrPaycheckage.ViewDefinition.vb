' Defines a read-only view over the late-payment history view that yields one row per billing
' account, with its latest action date and a bit flag, In_Paycheckage, computed by a correlated
' subquery. GetFields borrows the history view's field definitions and registers three of them
' under this view's names, each with its own aggregate. ViewFields caches that collection on first
' use. CreateViewSelectQueryText uses the cached fields for the select list and the GROUP BY, and
' writes the flag column by hand.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class View
        Partial Public Class AccountCurrentOrPaycheckage
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
#Region "Private Variables"
            ''' <summary>
            ''' Field collection built once by GetFields, then reused by ViewFields, ViewFieldItem
            ''' and the query text.
            ''' </summary>
            Private m_DbFields As Unique.Utilities.DBFieldCollection
#End Region
#Region "Properties"
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim lpHistory As New AccountLatePaymentHistory
                    Dim strSql As New Text.StringBuilder(1024)
                    Dim paycheckageField As Utilities.DBField = ViewFieldItem(Fields.In_Paycheckage)
                    Dim paycheckageFields As New Unique.Utilities.DBFieldCollection
                    paycheckageFields.Add(paycheckageField)

                    'This view only pulls one field.
                    'Basically, if the network result of the the most recent action value =4 
                    strSql.Append(CreateSelectClause(ViewFields, databaseType, paycheckageFields))
                    strSql.Append(",")
                    ' Unqualified Action column name, so inside the subquery it resolves to the
                    ' aliased inner copy of the history view.
                    Dim strNetworkResult As String = lpHistory.FnAdditional(AccountLatePaymentHistory.AdditionalFields.Action, False)
                    strSql.Append("CAST(CASE WHEN (")
                    strSql.Append("(SELECT TOP 1 ")
                    strSql.Append(strNetworkResult)
                    strSql.Append(FROM)
                    strSql.Append(lpHistory.ViewName)
                    strSql.Append([AS])
                    strSql.Append(lpHistory.ViewName)
                    ' The inner alias lets the WHERE below compare the inner row's account GUID
                    ' (unqualified) with the outer row's (qualified by the view name), which ties
                    ' the subquery to the current account.
                    strSql.Append("_1 ")
                    strSql.Append(WHERE)
                    strSql.Append(SQLCompareFieldExpr(lpHistory.Fn(LatePaymentActionHistory.Fields.BillingAccountGUID), lpHistory.Fn(LatePaymentActionHistory.Fields.BillingAccountGUID, True)))
                    strSql.Append(" AND (")
                    ' Only rows whose action is 4, 5 or null are considered, so rows with any
                    ' other value never become the latest one.
                    strSql.Append(SQLExpr(strNetworkResult, "=", CByte(4), GetType(Byte)))
                    strSql.Append([OR])
                    strSql.Append(SQLExpr(strNetworkResult, "=", CByte(5), GetType(Byte)))
                    strSql.Append([OR])
                    strSql.Append(SQLExpr(strNetworkResult, " IS ", DBNull.Value, GetType(Byte)))
                    strSql.Append(")")
                    strSql.Append(ORDERBY)
                    strSql.Append(lpHistory.Fn(LatePaymentActionHistory.Fields.Action_Date))
                    ' The newest qualifying action wins. If it is 4 the flag is 1; if it is 5 or
                    ' null the flag is 0. An account with no qualifying row gets a null subquery,
                    ' which fails the equality and also yields 0.
                    strSql.Append(" DESC))")
                    strSql.Append(EQUAL)
                    strSql.Append(CByte(4))
                    strSql.Append(" THEN 1 ELSE 0 END AS BIT) ")
                    strSql.Append([AS])
                    strSql.Append(paycheckageField.NameInView)
                    strSql.Append(FROM)
                    strSql.Append(lpHistory.ViewName)
                    ' Grouping by the view fields collapses the history rows to one per account,
                    ' using the aggregates set in GetFields.
                    strSql.Append(CreateGroupByClause(ViewFields, databaseType))

                    Return strSql.ToString
                End Get
            End Property
            Public Enum Fields
                [Unknown]
                [GUID]
                [Action_Date]
                [In_Paycheckage]
            End Enum

            ''' <summary>
            ''' Returns the enum name as the column name, prefixed with the view name when asked,
            ''' e.g. "AccountCurrentOrPaycheckage.GUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "AccountCurrentOrPaycheckage." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim adHistoryView As New AccountLatePaymentHistory
                'Make a list of field from AccountLatePaymentHistory
                For Each field As Utilities.DBField In adHistoryView.ViewFields
                    'Make the name and table name the AccountLatePaymentHistory view the name in this view.
                    field.PermName = field.NameInView
                    field.TableName = adHistoryView.ViewName
                Next
                'NOTE: This is only for an export of info.  There is no loading into this view.
                m_DbFields = New Unique.Utilities.DBFieldCollection
                ' GUID is aggregated with First and Action_Date with Max, so each group yields the
                ' account GUID and its most recent action date.
                m_DbFields.Add(adHistoryView.ViewFieldItem(LatePaymentActionHistory.Fields.BillingAccountGUID), Fields.GUID.ToString, Utilities.DBField.SqlAggregateType.First)
                m_DbFields.Add(adHistoryView.ViewFieldItem(LatePaymentActionHistory.Fields.Action_Date), Fields.Action_Date.ToString, Utilities.DBField.SqlAggregateType.Max)
                Dim newField As Utilities.DBField = adHistoryView.AdditionalViewFieldItem(AccountLatePaymentHistory.AdditionalFields.Action)
                ' The flag holds 0 or 1 rather than an action code, so the Action field's dropdown
                ' is cleared and its type becomes Boolean to match the BIT cast.
                newField.DropdownManager = Nothing
                newField.DataType = GetType(Boolean)
                m_DbFields.Add(newField, Fields.In_Paycheckage.ToString, Utilities.DBField.SqlAggregateType.None)

                Return m_DbFields
            End Function
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built lazily on first access; later calls return the same collection.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()

                    Return m_DbFields
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' Lookup is by enum name, which matches the names given in GetFields; Unknown
                    ' has no entry.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
#Region "Custom Business Logic"

#End Region

        End Class
    End Class
End Namespace
