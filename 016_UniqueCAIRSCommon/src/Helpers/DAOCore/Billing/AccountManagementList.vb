Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.Utilities
Imports Unique.Utilities.DateTimeManip

Namespace Helpers.DAOCore.Billing
    ''' <summary>
    ''' Holds one set of account ranges and answers fiscal year, one-time charge and recurring
    ''' charge questions against it.
    ''' </summary>
    Public Class AccountManagementList

        Public Sub New(ByVal p_lstAccountRange As List(Of BilledAssignmentAccount))
            Me.LstAccountRange = p_lstAccountRange
        End Sub

        ''' <summary>
        ''' This is the list of account ranges that have 
        ''' been loaded into the object.</summary>
        ''' <remarks></remarks>
        Private Property LstAccountRange() As List(Of BilledAssignmentAccount)

        ''' <summary>
        ''' Returns True when any range overlaps the fiscal year, with both ends counted. A range
        ''' ending on the fiscal start day counts as active. fiscalYear.EndDate must have a value,
        ''' or reading .Value throws.
        ''' </summary>
        Public Function IsRangeActiveForFiscalYear(ByVal fiscalYear As IBillingRange) As Boolean
            For Each ar As BilledAssignmentAccount In LstAccountRange
                If ar.BillingStartDate > fiscalYear.EndDate.Value Then Continue For
                ' A range with no end date that starts on or before the fiscal year end is active.
                If Not ar.BillingEndDate.HasValue Then Return True
                If ar.BillingEndDate.Value >= fiscalYear.StartDate Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the one time charge account management record for the one time charge.
        ''' Nothing is returned if none can be found.
        ''' </summary>
        ''' <param name="item">The item that you are getting the account management data from.</param>
        ''' <param name="fiscalYear">The fiscal year of the billing.</param>
        ''' <param name="billToDate">The billing period in this bill.</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' This routine may return a value of nothing if the item does not
        ''' occurr during the bill date range; thus it will not be charged at all.</remarks>
        Public Function GetAccountManagementForOneTimeCharge(ByVal item As BilledAssignmentItemForBilling, ByVal fiscalYear As IBillingRange,
                            ByVal billToDate As DateTime) As BilledAssignmentAccount

            ' If the item install date occurs before the fiscal year then nothing should be billed.
            If item.InstallDate < fiscalYear.StartDate Then Return Nothing
            ' If the item occurs after the fiscal year, then nothing should be billed.
            If item.InstallDate > fiscalYear.EndDate.Value Then Return Nothing
            ' Issue 6679:
            '   If there is no uninstalled charge and the item has an install date that occurs after the 
            '   bill to date then it should not be billed.
            If item.InstallDate > billToDate Then
                ' too early to charge for anything thats not billed yet.
                Return Nothing
            End If
            ' Look to see if there exists an account that overlaps the billing period for
            ' this item.
            Dim man As New RangeManager(Of BilledAssignmentAccount)()
            ' The first range in list order that RangeManager.InRange accepts for the install date
            ' is returned, even if a later range also matches.
            For Each be As BilledAssignmentAccount In LstAccountRange
                If man.InRange(be, item.InstallDate) Then
                    Return be
                End If
            Next be
            ' If we reach this point then that means that there is no valid
            ' account charge for the installed date of the item.
            Return Nothing

        End Function

        ''' <summary>
        ''' Returns the account management records for the recurring charges account management records 
        ''' for the specific items that are listed below.
        ''' </summary>
        ''' <param name="item">The item that you are getting the account management data from.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBillingRangesForRecurringCharge(ByVal item As BilledAssignmentItemForBilling, ByVal fiscalYearRange As IBillingRange,
                                    ByVal billToDate As DateTime, ByVal lstItemBilledRange As List(Of BilledAssignmentAccount)) As List(Of BilledAssignmentAccount)

            ' The business logic here is the trickiest part of the program.  The main thing here is 
            ' consideration of a bunch of factors to find the date range that we will bill a customer.

            ' What do we know here:
            '   - The date range that fits our fiscal year (with no test).  This means we have to check to make sure
            '     that we are going to look back or even forward.
            '   - You are looking for these:
            '           Fiscal Year Start Date
            '           Fiscal Year End Date
            '           Bill To Date
            '           Delete Date
            '           Install Date

            ' The notes that are available can be summarized as follow:
            ' - The Bill must begin on a fiscal start date or the install date whichever is later. 
            ' - It must end on whichever is earlier, the Fiscal End Date or Bill to Date depending on where you are.
            '   For example, during the last bill run of the fiscal year, this will be the fiscal end date.  If you are
            '   billing throughout the year then it will be the bill to date.
            ' - If there is a deleted date, then you want that to be the bill end date in question
            '   if that date occurs before the logical bill end date including the bill to date.
            ' - By the same amount, changes to the bill start date of the bill occurs because of a new install
            '   that occurs on or after the beginning of the fiscal year and after the install date.

            ' Check to make sure that the bill date given makes sense.  It cannot occur before the fiscal year.
            If billToDate < fiscalYearRange.StartDate Then
                ' The caller must keep billToDate on or after the fiscal year start; otherwise no
                ' ranges are computed.
                Throw New ApplicationException("The bill to date for this bill cannot occur before the start date of the fiscal year:  " _
                                                    & "Bill to Date = " & billToDate.ToShortDateString & ", Fiscal Year start date = " _
                                                    & fiscalYearRange.StartDate.ToShortDateString)
            End If

            ' What I need right now is to set what fiels billdates would normally be according to the things mentioned above.
            ' I can then figure out by this time frame which items i've previously billed.  That's the first step.
            ' The next step is to get rid of the items that I've already covered and see if there are any dates left over.
            ' If there are left over dates, I should be dealing with suspended dates potentially which would then mean
            ' that they would need in their assignment account management records to determine their logistics.

            ' Normally the start and end dates are set.  But just in case, set the items here.
            Dim lstRanges As New List(Of BilledAssignmentAccount)

            Dim itemRangeSelection As New BilledAssignmentAccount()
            ' The start is the later of the fiscal year start and the install date. For example,
            ' with the fiscal year starting on day 1 and an install on day 40, billing starts on
            ' day 40.
            itemRangeSelection.BillingStartDate = fiscalYearRange.StartDate

            ' Last thing I must remember is what the billing start date would be if the item is being installed
            ' in the middle of the fiscal year.  In that case, it should be the install date. (Installs are always in bill in
            ' advanced.)
            If itemRangeSelection.BillingStartDate < item.InstallDate Then itemRangeSelection.BillingStartDate = item.InstallDate

            ' The next thing here is what the bill ended would be.
            ' Obviously the bill end date for a year would be the end of the year.  But what if we were not billing at the end of the year?
            ' In that case the end date to bill would be the bill to date.  This is the more confusing part of it, I have to admit because
            ' it is a bit more complicated to see what I should use.  First get the earliest date according to billing.
            itemRangeSelection.BillingEndDate = MinDate(billToDate, fiscalYearRange.EndDate.Value)

            ' Lastly, what if the item gets deleted before the bill end date.  In that case, I want to use that date instead.
            ' Keep in mind that the rules say that if the deleted date happens on the same day as the non-deleted start date, then the billing should take this into account 
            ' (which may already have been taken into account by the deleted range record).
            If item.DeleteDate IsNot Nothing AndAlso item.DeleteDate.Value < itemRangeSelection.BillingEndDate.Value Then
                ' The end is the earliest of the bill to date, the fiscal year end and the delete
                ' date. For example, a bill to date of day 90, a fiscal end of day 365 and a
                ' delete on day 60 give day 60. An end date is always set at this point.
                itemRangeSelection.BillingEndDate = item.DeleteDate
            End If

            Dim rm As New RangeManager(Of BilledAssignmentAccount)()

            ' if the billing start date is after the billing end date, that implies that
            ' there is nothing to bill.
            Dim lstAvailableRange As List(Of BilledAssignmentAccount)
            ' The start can pass the end, for example when the install date is after the bill to
            ' date or the delete date. In that case there is no available range to bill.
            If itemRangeSelection.BillingStartDate > itemRangeSelection.BillingEndDate.Value Then
                lstAvailableRange = New List(Of BilledAssignmentAccount)
            Else
                ' Create a copy of the item list.
                lstAvailableRange = Enumerable.ToList(Me.LstAccountRange)
                ' Remove the dates that are outside of the assigned item select.
                lstAvailableRange = rm.RemoveDatesOutsideOfRangeFromList(lstAvailableRange, itemRangeSelection)
            End If

            ' Now I have the ranges that I want to check against what I want to bill.
            Dim lstCoveredRange As List(Of BilledAssignmentAccount) = rm.RemoveRangeListFromMasterRangeList(lstItemBilledRange, lstAvailableRange)

            ' Now we have both lists.  At this point, i have to look for items in the middle that dont match something.
            ' Keep looking until we cover them all.
            Dim lstMissedRangeList As List(Of BilledAssignmentAccount) = rm.RemoveRangeListFromMasterRangeList(lstAvailableRange, lstItemBilledRange)

            ' For all leftovers in the coveredlist, i set them to the targeted.
            If ListHelper.IsEmpty(lstCoveredRange) = False Then
                ' Covered ranges are copied with their dates as returned and are not clipped to
                ' itemRangeSelection.
                For Each bi As BilledAssignmentAccount In lstCoveredRange
                    ' I need to push this to the current one.
                    Dim baaNew As BilledAssignmentAccount = bi.Copy
                    ' The flag separates these copies from the newly billed ranges, which are set
                    ' to False below.
                    baaNew.IsAutomaticAdjustment = True
                    lstRanges.Add(baaNew)
                Next bi
            End If

            ' Take any missed items and create an updated version of those with the exact same logic.
            ' This means to recheck the assignment account information.
            For Each bi As BilledAssignmentAccount In lstMissedRangeList
                ' Now with the date ranges I can get the account information.
                ' Which ever date comes later is the one that i used.
                For Each acct As BilledAssignmentAccount In Me.LstAccountRange

                    ' Look for the overlap.
                    If rm.RangeOverlaps(bi, acct) Then

                        ' Once we have the account information preset we then need to set the date ranges.
                        Dim baaNew As BilledAssignmentAccount = acct.Copy
                        ' Set the account management to be the info that you found the eariler.
                        baaNew.BillingStartDate = bi.BillingStartDate
                        ' One record is added for each account that overlaps the missed range.
                        ' Each keeps that account's data but takes the missed range's dates.
                        ' bi.BillingEndDate must have a value, or the comparison below throws.
                        baaNew.BillingEndDate = bi.BillingEndDate
                        ' Have to also make sure that the start date is bounded by the itemrangeselect.
                        ' Need to check the start date first.
                        If baaNew.BillingStartDate < itemRangeSelection.BillingStartDate Then
                            ' The start is clamped before the end, so a record inside the billable
                            ' window is not changed.
                            baaNew.BillingStartDate = itemRangeSelection.BillingStartDate
                        End If
                        If baaNew.BillingEndDate.Value > itemRangeSelection.BillingEndDate.Value Then
                            baaNew.BillingEndDate = itemRangeSelection.BillingEndDate
                        End If
                        baaNew.IsAutomaticAdjustment = False

                        ' This account is billed.
                        lstRanges.Add(baaNew)
                    End If
                Next acct
            Next bi

            ' Automatic adjustments come first, followed by missed-range records in missed-range
            ' order. An empty list means nothing is billed.
            Return lstRanges

        End Function


    End Class
End Namespace
