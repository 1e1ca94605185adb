Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class View

    ''' <summary>
    ''' Finds, for a vendor charge's extension at a date, the billing account its number is billed
    ''' to through the customer code chain that the customer account views use (BilledAssignment,
    ''' CustomerCodeBilledAssignmentAssoc, BillingCustomerCode, CustomerCodeAccountAssoc,
    ''' BillingAccount), with both associations in force at that date and the customer account
    ''' not inactive. The apply is outer, so a charge with no such account keeps its row with a
    ''' NULL BillingAccountGUID.
    ''' </summary>
    Public Class MatchingCustomerAccount

        Public ReadOnly Sch As New QuerySchema

        Public Class QuerySchema
            Public ReadOnly BillingAccount As New Unique.DTO.Table.BillingAccount.SchemaName
            Public ReadOnly CustomerCodeAccountAssoc As New Unique.DTO.Table.CustomerCodeAccountAssoc.SchemaName
            Public ReadOnly BillingCustomerCode As New Unique.DTO.Table.BillingCustomerCode.SchemaName
            Public ReadOnly CustomerCodeBilledAssignmentAssoc As New Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName
            Public ReadOnly BilledAssignment As New Unique.DTO.Table.BilledAssignment.SchemaName
            Public ReadOnly Result As New ApplyResult
        End Class

        ''' <summary>
        ''' The columns of the apply as the outer query names them.
        ''' </summary>
        Public Class ApplyResult
            Public ReadOnly Property ApplyName As String = "MATCHACCOUNT"

            Public Function FnBillingAccountGUID(Optional includeApplyName As Boolean = True) As String
                If includeApplyName Then Return ApplyName & ".BillingAccountGUID"
                Return "BillingAccountGUID"
            End Function
        End Class

        ''' <summary>
        ''' Appends OUTER APPLY (SELECT account ...) AS MATCHACCOUNT. fnExtension and fnDate are
        ''' SQL expressions of the outer query (the charge's extension and the date to match).
        ''' </summary>
        Public Sub OuterApplyForRejectedView(builder As ICommandBuilder, fnExtension As String, fnDate As String)
            With Sch
                builder.AddOuterApplyClause()
                builder.AppendRaw("(SELECT ", .BillingAccount.FnGUID(True), " AS ", .Result.FnBillingAccountGUID(False))
                builder.AddFromClause(.BillingAccount.TableOrViewName())
                builder.AddInnerJoin(.BillingAccount.TableOrViewName(), .BillingAccount.FnGUID(True), .CustomerCodeAccountAssoc.TableOrViewName(), .CustomerCodeAccountAssoc.FnBillingAccountGUID(True))
                builder.AddInnerJoin(.CustomerCodeAccountAssoc.TableOrViewName(), .CustomerCodeAccountAssoc.FnCustomerCodeGUID(True), .BillingCustomerCode.TableOrViewName(), .BillingCustomerCode.FnGUID(True))
                builder.AddInnerJoin(.BillingCustomerCode.TableOrViewName(), .BillingCustomerCode.FnGUID(True), .CustomerCodeBilledAssignmentAssoc.TableOrViewName(), .CustomerCodeBilledAssignmentAssoc.FnCustomerCodeGUID(True))
                builder.AddInnerJoin(.CustomerCodeBilledAssignmentAssoc.TableOrViewName(), .CustomerCodeBilledAssignmentAssoc.FnBilledAssignmentGUID(True), .BilledAssignment.TableOrViewName(), .BilledAssignment.FnGUID(True))
                builder.AddWhereClause()
                builder.AddCompareFieldExpression(.BilledAssignment.FnItemNumberorName(True), "=", fnExtension)
                ' A NULL start or end date leaves that side of an association open; both bounds are
                ' inclusive.
                builder.AppendRaw(" AND (", .CustomerCodeAccountAssoc.FnBillingStartDate(True), " IS NULL OR ", .CustomerCodeAccountAssoc.FnBillingStartDate(True), " <= ", fnDate, ")",
                                  " AND (", .CustomerCodeAccountAssoc.FnBillingEndDate(True), " IS NULL OR ", .CustomerCodeAccountAssoc.FnBillingEndDate(True), " >= ", fnDate, ")",
                                  " AND (", .CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True), " IS NULL OR ", .CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True), " <= ", fnDate, ")",
                                  " AND (", .CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True), " IS NULL OR ", .CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True), " >= ", fnDate, ")")
                ' The customer account status 1 is left out, as in the customer account views' apply.
                builder.Append(" AND " & .CustomerCodeAccountAssoc.FnCustomerAccountStatus(True) & " <> @0", 1)
                builder.AppendRaw(") AS ", .Result.ApplyName, " ")
            End With
        End Sub

    End Class

End Class
End Namespace
