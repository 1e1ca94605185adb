' Builds pieces of SQL text for account-consolidation queries and defines the shared column set
' for consolidation views. The query-schema helpers append to a caller's StringBuilder.
' AddPrimaryFrom lays down the fiscal year, billing period, run and imported-charges joins, and
' AddBaseBilledAccountApply adds correlated OUTER APPLY subqueries that refer back to those
' tables. AddPrimaryWhere then filters the combined rows. BaseAccountConsolidation gives derived
' views their field names, prefixed with the view name each derived class supplies, plus helpers
' for typed NULL columns and column lengths.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Friend Class CustomerAccountCustomViewQuerySchema

        ''' <summary>
        ''' Appends an OUTER APPLY that walks from a billing account through its funded program and
        ''' customer code down to billed assignments. It keeps only combinations that match the
        ''' current imported-charge row: same fiscal year, account number compared using
        ''' accountOperator, same item number or name and customer code, an account-to-customer-code
        ''' link active on the invoice date with status not 1, and an assignment link active on that
        ''' date. The apply reads BillingFiscalYear and BillingPeriodImportedCharges columns outside
        ''' its own FROM, so it must follow a FROM that brings them in, such as AddPrimaryFrom's.
        ''' </summary>
        Private Sub AddBaseBilledAccountApply(ByVal str As StringBuilder, ByVal applyName As String, ByVal accountOperator As String, ByVal selectFields As String)
            ' The 44 arguments fill placeholders {0} to {43} by position, so inserting a condition
            ' means renumbering every later placeholder and argument together. Each date test
            ' treats a null bound as open: a link with a null start and an end on or after the
            ' invoice date passes, while one ending before the invoice date fails.
            str.Append(String.Format(vbCrLf & "OUTER APPLY" & vbCrLf &
                                     vbTab & "(" & vbCrLf &
                                     vbTab & vbTab & "SELECT {0}" & vbCrLf &
                                     "        FROM {1}" & vbCrLf &
                                     vbTab & vbTab & vbTab & "INNER JOIN {2} ON {3} = {4}" & vbCrLf &
                                     vbTab & vbTab & vbTab & "INNER JOIN {5} ON {6} = {7}" & vbCrLf &
                                     vbTab & vbTab & vbTab & "INNER JOIN {8} ON {9} = {10}" & vbCrLf &
                                     vbTab & vbTab & vbTab & "INNER JOIN {11} ON {12} = {13}" & vbCrLf &
                                     vbTab & vbTab & vbTab & "INNER JOIN {14} ON {15} = {16}" & vbCrLf &
                                     vbTab & vbTab & vbTab & "INNER JOIN {17} ON {18} = {19}" & vbCrLf &
                                     vbTab & vbTab & "WHERE {20} = {21}" & vbCrLf &
                                     "            AND {22} {23} {24}" & vbCrLf &
                                     "            AND {25} = {26}" & vbCrLf &
                                     "            AND {27} = {28}" & vbCrLf &
                                     "            AND ({29} IS NULL OR {30} <= {31})" & vbCrLf &
                                     "            AND ({32} IS NULL OR {33} >= {34})" & vbCrLf &
                                     "            AND ({35} <> {36})" & vbCrLf &
                                     "            AND ({37} IS NULL OR {38} <= {39})" & vbCrLf &
                                     "            AND ({40} IS NULL OR {41} >= {42})" & vbCrLf &
                                     vbTab & ") AS {43}",
                                                                    selectFields,
                                                                    BillingAccount.TableOrViewName(),
                                                                    BillingFundedProgramAccountAssoc.TableOrViewName(),
                                                                    BillingAccount.FnGUID(True),
                                                                    BillingFundedProgramAccountAssoc.FnBillingAccountGUID(True),
                                                                    BillingFundedProgram.TableOrViewName(),
                                                                    BillingFundedProgramAccountAssoc.FnFundedProgramGUID(True),
                                                                    BillingFundedProgram.FnGUID(True),
                                                                    CustomerCodeAccountAssoc.TableOrViewName(),
                                                                    BillingAccount.FnGUID(True),
                                                                    CustomerCodeAccountAssoc.FnBillingAccountGUID(True),
                                                                    BillingCustomerCode.TableOrViewName(),
                                                                    CustomerCodeAccountAssoc.FnCustomerCodeGUID(True),
                                                                    BillingCustomerCode.FnGUID(True),
                                                                    CustomerCodeBilledAssignmentAssoc.TableOrViewName(),
                                                                    BillingCustomerCode.FnGUID(True),
                                                                    CustomerCodeBilledAssignmentAssoc.FnCustomerCodeGUID(True),
                                                                    BilledAssignment.TableOrViewName(),
                                                                    CustomerCodeBilledAssignmentAssoc.FnBilledAssignmentGUID(True),
                                                                    BilledAssignment.FnGUID(True),
                                                                    BillingAccount.FnFiscalYearGUID(True),
                                                                    BillingFiscalYear.FnGUID(True),
                                                                    BillingPeriodImportedCharges.FnAccountNumber(True),
                                                                    accountOperator,
                                                                    BillingAccount.FnAccountNumber(True),
                                                                    BillingPeriodImportedCharges.FnItemNumberorName(True),
                                                                    BilledAssignment.FnItemNumberorName(True),
                                                                    BillingPeriodImportedCharges.FnCustomerCode(True),
                                                                    BillingCustomerCode.FnCustomerCode(True),
                                                                    CustomerCodeAccountAssoc.FnBillingStartDate(True),           ' 1
                                                                    CustomerCodeAccountAssoc.FnBillingStartDate(True),          ' 2
                                                                    BillingPeriodImportedCharges.FnInvoiceDate(True),
                                                                    CustomerCodeAccountAssoc.FnBillingEndDate(True),
                                                                    CustomerCodeAccountAssoc.FnBillingEndDate(True),
                                                                    BillingPeriodImportedCharges.FnInvoiceDate(True),
                                                                    CustomerCodeAccountAssoc.FnCustomerAccountStatus(True),
                                                                    1,
                                                                    CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True),  '1
                                                                    CustomerCodeBilledAssignmentAssoc.FnBillingStartDate(True),  '2
                                                                    BillingPeriodImportedCharges.FnInvoiceDate(True),
                                                                    CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True),
                                                                    CustomerCodeBilledAssignmentAssoc.FnBillingEndDate(True),
                                                                    BillingPeriodImportedCharges.FnInvoiceDate(True),
                                                                    applyName))
        End Sub

        ''' <summary>
        ''' Appends FROM and a chain of left outer joins from fiscal year to period to run to
        ''' imported charges. A fiscal year with no periods, or a period with no runs or charges,
        ''' still yields a row, with nulls in the later tables' columns.
        ''' </summary>
        Public Sub AddPrimaryFrom(ByVal str As StringBuilder)
            str.Append(FROM)
            Dim sql As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(str)
            sql.AddLeftOuterJoin(BillingFiscalYear.TableOrViewName, _
                                 BillingFiscalYear.FnGUID(False), _
            BillingPeriod.TableOrViewName, _
            BillingPeriod.FnFiscalYearGUID(False), _
            True, Nothing, False)

            sql.AddLeftOuterJoin(BillingPeriod.TableOrViewName, _
                                 BillingPeriod.FnGUID(False), _
            BillingPeriodRun.TableOrViewName, _
            BillingPeriodRun.FnBillingPeriodGUID(False), _
            False, Nothing, False)
            sql.AddLeftOuterJoin(BillingPeriodRun.TableOrViewName, _
                                 BillingPeriodRun.FnGUID(False), _
                                 BillingPeriodImportedCharges.TableOrViewName, _
                                BillingPeriodImportedCharges.FnBillingRunGUID(False), _
                                False, Nothing, False)
        End Sub

        ''' <summary>
        ''' fnCustomerCodeGUID names a column read through the MatchCustomerApply alias. Requiring
        ''' it and the period start date to be non-null drops rows that the left joins or that apply
        ''' left empty, and billing action type 3 is excluded.
        ''' </summary>
        Public Sub AddPrimaryWhere(ByVal str As StringBuilder, ByVal fnCustomerCodeGUID As String,
                                   Optional ByVal includeMatchBilledAccountFilter As Boolean = True)
            str.Append(String.Format(vbCrLf & "WHERE {0} IS NOT NULL AND {1}.{2} IS NOT NULL" & vbCrLf & "    AND {3} <> {4}", _
                                        BillingPeriod.FnBillingStartDate(True), _
                                        MatchCustomerApply, fnCustomerCodeGUID, _
                                        BillingPeriodImportedCharges.FnBillingActionType(True), 3))
            ' With the filter on, only rows whose MatchAccountGUID is null remain.
            If includeMatchBilledAccountFilter Then str.Append(" AND " & MatchAccountGUID & " IS NULL")
        End Sub
    End Class


    ''' <summary>
    ''' Derived classes supply ViewName, and the members here build qualified field names and typed
    ''' placeholder columns from it.
    ''' </summary>
    Public MustInherit Class BaseAccountConsolidation
        Enum Fields
            'Row index fields
            GUID
            Account_Number
            Subscriber
            SubscriberGUID

            TCOGuid

            Organization_Level
            Organization_Name
            Site
            OrgGUID
            SiteGUID
            Account_Type
            Mission_Funded
            CategoryGUID

        End Enum

        ''' <summary>
        ''' Holds field definitions for derived classes; nothing in this class assigns it.
        ''' </summary>
        Protected m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Returns the member name, e.g. Account_Number, or ViewName &amp; ".Account_Number" when
        ''' includeViewName is True. No field collection is consulted, so the result only matches a
        ''' column whose name equals the member name.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, _
                                            Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim sField As String = whichField.ToString
                If includeViewName Then sField = Me.ViewName & "." & sField
                Return sField
            End Get
        End Property

        ''' <summary>
        ''' Emits a typed NULL column, so a SELECT with no source for a field still yields it with a
        ''' fixed type. For example, dataType "varchar", length 50 and a field whose NameInView is
        ''' Site give CAST(NULL AS varchar(50)) AS Site; a length of 0 or less leaves out the
        ''' parentheses.
        ''' </summary>
        Protected Sub AddNullFieldWithCastToSelect(ByVal str As System.Text.StringBuilder, ByVal fld As DBField, ByVal dataType As String, Optional ByVal length As Integer = 0)
            str.Append("CAST(NULL AS ")
            str.Append(dataType)
            If length > 0 Then
                str.Append("(")
                str.Append(CStr(length))
                str.Append(")")
            End If
            str.Append(") AS ")
            str.Append(fld.NameInView)
        End Sub
        Protected ReadOnly Property LengthOfSubscriberField As Integer
            Get
                Dim subscriberMainSchm As New SubscriberMain
                ' Adds the First_Name, Last_Name and Rank maximum lengths plus 6; lengths 50, 50
                ' and 10 give 116. A new SubscriberMain is created on each read.
                Return subscriberMainSchm(SubscriberMain.Fields.First_Name).MaxLength + subscriberMainSchm(SubscriberMain.Fields.Last_Name).MaxLength + subscriberMainSchm(SubscriberMain.Fields.Rank).MaxLength + 6
            End Get
        End Property
        Protected ReadOnly Property LengthOfSiteField As Integer
            Get
                Dim siteSchema As New Site
                ' Reads the Site column's maximum length from a new Site schema on every call.
                Return siteSchema(Site.Fields.Site).MaxLength
            End Get
        End Property

        Public ReadOnly Property AccountTypeAsByte(ByVal type As BillingAccount.Account_Type) As Byte
            Get
                ' This narrowing conversion of the enum to Byte is checked, so a member value
                ' outside 0 to 255 raises an OverflowException.
                Return type
            End Get
        End Property
        Public MustOverride ReadOnly Property ViewName As String


    End Class
End Class
End Namespace
