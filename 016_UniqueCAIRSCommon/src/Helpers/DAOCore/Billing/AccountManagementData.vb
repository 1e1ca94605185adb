Option Strict On
Option Explicit On
Option Infer Off


Imports Unique.CAIRS.Common.Helpers.DTOBasic
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.DTO

Namespace Helpers.DAOCore.Billing


    ''' <summary>
    ''' This class directs the creation of an account management list.  The items that
    ''' are returned is based on the routines that are called.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class AccountManagementData

        Private m_helpAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account
        Private m_lstAccounts As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount)

        ''' <summary>
        ''' The account list is read from the helper once, here; every method in this class works on
        ''' that list.
        ''' </summary>
        Public Sub New(ByVal p_helpAccount As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account)
            Me.m_helpAccount = p_helpAccount
            Me.m_lstAccounts = Me.m_helpAccount.TransferAllRowValues
        End Sub

        Public ReadOnly Property LstAccounts() As List(Of Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount)
            Get
                Return Me.m_lstAccounts
            End Get
        End Property

        ''' <summary>
        ''' Returns a list of the missing ranges.  This range can be based on
        ''' either a specified charge type or it will block on all types.
        ''' </summary>
        ''' <param name="chargeType"></param>
        ''' <param name="startDate"></param>
        ''' <param name="endDate"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BuildMissingAccountPeriods(ByVal startDate As DateTime, ByVal endDate As Nullable(Of DateTime),
                        ByVal chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType) As List(Of BillingRange)
            ' Gaps are measured only between consecutive matching records, so the records must be
            ' in billing start date order. For example, a record ending on day 31 followed by one
            ' starting on day 40 gives the gap day 32 to day 39.
            Dim lstRanges As New List(Of BillingRange)
            Dim currentAccount As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount = Nothing
            Dim blnGotAtLeastOneManagementRange As Boolean = False
            For Each be As Unique.CAIRS.Common.Helpers.DTOBasic.Billing.BilledAssignmentAccount In m_lstAccounts
                ' Records of charge type All match every requested charge type; any other type
                ' must equal chargeType exactly.
                If be.ChargeType <> Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges AndAlso Not (be.ChargeType = chargeType) Then
                    ' ignore this record because of the charge type specified.
                Else
                    ' One matching record is enough to stop the whole-period fallback below.
                    blnGotAtLeastOneManagementRange = True
                    If currentAccount Is Nothing Then
                        ' No current account, this means I need to check the start date that was passed vs the start date of this account item.
                        If startDate < be.BillingStartDate Then
                            ' Create a billing start date.
                            lstRanges.Add(CreateNewBillingRange(startDate, DateAdd(DateInterval.Day, -1, be.BillingStartDate)))
                        End If
                    Else
                        ' I need to see what the last current end date of the current account is. 
                        ' The billing end date will still be Nothing if the account never had anything else after it.
                        ' However, if there was another item then I will need to see if i need to create a new range between this one and 
                        ' the previous one.
                        If currentAccount.BillingEndDate IsNot Nothing Then
                            ' A following record that starts on the day after, or earlier, leaves
                            ' no gap. A record with no end date is open-ended, so no gap is added
                            ' before the next record.
                            Dim dtmDayAfterDate As DateTime = DateAdd(DateInterval.Day, 1, currentAccount.BillingEndDate.Value)
                            If dtmDayAfterDate < be.BillingStartDate Then
                                Dim dtmDayBeforeDate As DateTime = DateAdd(DateInterval.Day, -1, be.BillingStartDate)
                                lstRanges.Add(CreateNewBillingRange(dtmDayAfterDate, dtmDayBeforeDate))
                            End If
                        End If
                    End If
                    ' Set the current account.
                    currentAccount = be
                End If
            Next be
            ' With no matching records, including an empty list, the whole startDate to endDate
            ' span is one missing range. endDate may be Nothing, which keeps that range
            ' open-ended.
            If blnGotAtLeastOneManagementRange = False Then
                ' If no management record was found then that means that the assignment as a whole is not managed.
                ' Let's assume we are not checking a range specific to a specific charge type.
                lstRanges.Add(Me.CreateNewBillingRange(startDate, endDate))
            Else
                ' We found some time in-between.  Let's check to see if the last billing range stopped early, allowing for a mssing range had the bill to date
                ' been farther along.
                If currentAccount IsNot Nothing AndAlso currentAccount.BillingEndDate IsNot Nothing Then
                    ' An open-ended endDate always leaves a trailing gap after a last record that
                    ' has an end date. If the last record has no end date, nothing is added.
                    If endDate Is Nothing OrElse endDate.Value > currentAccount.BillingEndDate.Value Then
                        ' Need to create last billing range.
                        lstRanges.Add(Me.CreateNewBillingRange(DateAdd(DateInterval.Day, 1, currentAccount.BillingEndDate.Value), endDate))
                    End If
                End If
            End If


            ' Return the ranges that were created.
            Return lstRanges
        End Function

        ''' <summary>
        ''' endDate is passed through unchanged, so a range built here can have no end date.
        ''' </summary>
        Private Function CreateNewBillingRange(ByVal startDate As DateTime, ByVal endDate As Nullable(Of DateTime)) As BillingRange
            Dim bi As New BillingRange
            bi.StartDate = startDate
            bi.EndDate = endDate
            Return bi
        End Function

        ''' <summary>
        ''' This routine will return all account ranges associated with
        ''' a specific account guid.  It is important to note that before
        ''' returning these ranges, this routine checks for ranges that might be
        ''' overlapping each other.  If they are overlapping, the routine will
        ''' combine the overlapping ranges into one large range.  It will not
        ''' break any ranges up because that could imply that the account did not
        ''' change when it in fact did.  Keep in mind that a bill goes out 
        ''' the day after the management of the account span ends.  Therefore
        ''' if one management record ends on 12/01/2003 and another begins
        ''' on 12/01/2003, these two records characterized two different bills.
        ''' The first bill would end this management on 12/01 and the second
        ''' bill will begin on this management record.</summary>
        ''' <param name="accountGuid"></param>
        ''' <param name="chargeType"></param>
        ''' <returns>AccountManagementList</returns>
        ''' <remarks>
        ''' General Concepts:
        '''   The command needs to get all time span for an account.  Duplicate spans need to be join together
        '''   and any time span records with the Bill to Date gap must merge together.
        ''' </remarks>
        Public Function GetBillingRangeListForAccount(ByVal accountGuid As Guid,
                                            ByVal chargeType As DTO.Table.BilledAssignmentAccounts.ChargeType) As AccountManagementList
            ' Only records next to each other in list order are merged. Matching records separated
            ' by another record stay as separate entries.
            Dim rm As New RangeManager(Of BilledAssignmentAccount)()
            Dim lstRet As New List(Of BilledAssignmentAccount)()
            Dim aaLast As BilledAssignmentAccount = Nothing
            For Each aaAccount As BilledAssignmentAccount In Me.LstAccounts
                ' Filter if necessary 
                If aaAccount.BillingAccountGUID <> accountGuid Then
                    Continue For
                End If
                ' Uses the same charge type rule as BuildMissingAccountPeriods: All matches any
                ' requested type.
                If aaAccount.ChargeType <> DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges AndAlso aaAccount.ChargeType <> chargeType Then
                    Continue For
                End If
                ' Records are merged only when the reference GUIDs match and RangeManager judges
                ' the two ranges continuous. The merged end date is taken from the later record,
                ' even if that is Nothing.
                If Not aaLast Is Nothing AndAlso aaLast.ReferenceGuidValuesMatch(aaAccount) AndAlso rm.RangesAreContinuous(aaLast, aaAccount) Then
                    ' Join with previous assignment account
                    aaLast.BillingEndDate = aaAccount.BillingEndDate
                Else
                    ' Later merges change only the object returned by Copy, not aaAccount.
                    aaLast = aaAccount.Copy()
                    lstRet.Add(aaLast)
                End If
            Next aaAccount

            Return New AccountManagementList(lstRet)
        End Function
    End Class

End Namespace
