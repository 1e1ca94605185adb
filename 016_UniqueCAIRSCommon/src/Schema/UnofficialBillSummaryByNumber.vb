' Provides SQL-building helpers and column-name accessors for a view that summarises unofficial
' bills by number. Each helper appends one OUTER APPLY subquery to a caller's StringBuilder. One
' helper totals call counts and minutes for the outer query's billed history row. The other picks
' one assignment's number or name and its type for the outer query's billing account. ViewFields
' builds the column collection once through GetFields and caches it, and Fn and ViewFieldItem
' resolve Fields members by name.
Imports Unique.Utilities
Imports Unique.CoreBase.Root

Namespace Schema
Partial Public Class View

    Partial Public Class UnofficialBillSummaryByNumber
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The subquery compares against BilledHistory.GUID by its table-qualified name, so
        ''' BilledHistory must already be in the outer FROM list when this is appended.
        ''' </summary>
        Private Sub CreateViewSelectQueryText_AddCallInfoApplyClause(str As Text.StringBuilder, _
            schCalls As BilledAssignmentCallsByType, _
            schHistory As BilledHistory)
            str.Append(OUTERAPPLY)
            str.Append("(")
            str.Append([SELECT])
            ' ISNULL turns each missing value into 0 before summing. If a history row has no call
            ' rows at all, however, SUM over zero rows yields NULL. OUTER APPLY still keeps that
            ' history row.
            str.Append("SUM(ISNULL(")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Call_Count))
            str.Append(", 0)) AS ")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Call_Count))
            str.Append(", SUM(ISNULL(")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes))
            str.Append(", 0)) AS ")
            str.Append(schCalls.Fn(BilledAssignmentCallsByType.Fields.Total_Minutes))
            str.Append(FROM)
            str.Append(schCalls.TableName)
            str.Append(WHERE)
            str.Append(SQLCompareFieldExpr(schHistory.Fn(BilledHistory.Fields.GUID, True), _
                schCalls.Fn(BilledAssignmentCallsByType.Fields.BilledHistoryGUID, True)))
            ' The alias CallInfo and the column aliases, which equal the source column names, are
            ' how the outer query refers to these two totals.
            str.Append(") AS CallInfo")
        End Sub

        ''' <summary>
        ''' The subquery is correlated on BillingAccount.GUID, so the outer FROM list must already
        ''' contain BillingAccount. TOP 1 limits the result to at most one row per account.
        ''' </summary>
        Private Sub CreateViewSelectQueryText_AddPhoneInfoApplyClause(str As Text.StringBuilder, _
            schAssignment As BilledAssignment, _
            schManage As BilledAssignmentAccounts, _
            schAccount As BillingAccount)
            str.Append(OUTERAPPLY)
            str.Append("(")
            str.Append([SELECT])
            str.Append(" TOP 1 ")
            str.Append(schAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True))
            str.Append(",")
            str.Append(schAssignment.Fn(BilledAssignment.Fields.Item_Type, True))
            str.Append(FROM)
            Dim jn As New DAOCore.DAOSqlJoin(str)
            ' The join links BilledAssignmentAccounts to BilledAssignment on the assignment GUID.
            ' The WHERE below then narrows those links to the outer query's billing account.
            jn.AddLeftOuterJoin( _
                schManage.TableName, _
                schManage.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), _
                schAssignment.TableName, _
                schAssignment.Fn(BilledAssignment.Fields.GUID, False), _
                True _
                )
            str.Append(WHERE)
            str.Append(ADOMod.SQLCompareFieldExpr( _
                schManage.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True), _
                schAccount.Fn(BillingAccount.Fields.GUID, True) _
                ))
            str.Append(") AS PhoneInfo")
        End Sub
        


        Public ReadOnly Property Fn( _
            whichField As Fields, _
            Optional includeViewName As Boolean = False _
            ) As String
            Get
                ' Example: Fields.X with the prefix gives "UnofficialBillSummaryByNumber.X".
                ' Without it, the result is just "X".
                If includeViewName Then
                    Return "UnofficialBillSummaryByNumber." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' GetFields runs only when the cache is empty, which means once per instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

End Class
End Namespace
