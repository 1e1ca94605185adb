Partial Friend Class BillExecution
    Inherits DAOBase

    Partial Private Class BillCycleHelper
        Implements IDisposable

        Private m_schCycle As Common.Schema.BillingCyclePlan ' I need sch Bill Cycle here
        Private m_dtCycle As DataTable

        Private m_myDAO As DAOBase
        Private m_progressHelper As BillExecution.BillProgressHelper

        Private Function CreateNewBillHistoryRecord(ByVal bacGuid As Guid, ByVal schHistory As Common.Schema.BilledHistory, ByVal nextBillFromDate As Date, ByVal fromDate As Date, ByVal toDate As Date, ByVal drCycle As DataRow, ByVal firstDate As Date) As DataRow

            ' we use the next Date's Year and the toMonth and DayOfTheMonth
            Dim intYear As Integer = nextBillFromDate.Year
            Dim intDay As Integer = toDate.Day
            Dim intMonth As Integer = toDate.Month

            Dim dteNextToDate As New Date(intYear, intMonth, intDay)
            ' An end before the start moves one year on: from 11/1 of year Y with a to-date of
            ' 1/31 gives 1/31 of Y, so 1/31 of Y+1.
            If dteNextToDate < nextBillFromDate Then
                ' we are probably working with a request to the last year.
                dteNextToDate = dteNextToDate.AddYears(1)
            End If

            ' handle test case - it invovles February 28, and it's easy to handle - just look ahead to the next day to see if it's the 29th.
            'Also on leap year, the day shifted by 1 day after Feb 28.
            'So add "Feb. 29 check" otherwise, it will be applied a year of 2021 billing in this FY.  
            If (toDate.Month = 2 AndAlso toDate.Day = 28) Then
                ' One day after Feb 28 is still February only in a leap year, so the end becomes
                ' Feb 29 there and stays Feb 28 otherwise.
                Dim dteDay29 As Date = DateAdd(DateInterval.Day, 1, dteNextToDate)
                If dteDay29.Month = dteNextToDate.Month Then dteNextToDate = dteDay29
            End If

            ' The field must hold a date, since DBNull will not convert; only its month and day
            ' are used.
            Dim dueTime As Date = drCycle(Me.SchCycle.Fn(Common.Schema.BillingCyclePlan.Fields.Due_Date, False))
            Dim dueDateTime As New Date(dteNextToDate.Year, dueTime.Month, Math.Min(dueTime.Day, Date.DaysInMonth(dteNextToDate.Year, dueTime.Month)))
            ' The due date never falls before the period end: a due day of 1/15 against an end of
            ' 12/31 of Y gives 1/15 of Y+1.
            If dueDateTime < dteNextToDate Then
                dueDateTime = dueDateTime.AddYears(1)
            End If

            Dim strFiscalYear As String = CStr(intYear)

            If (firstDate.Month = 1 AndAlso firstDate.Day = 1) Then
                ' everything goes back to current year
            Else
                ' With a fiscal start of 7/1, a period ending 6/30 keeps the from-date's year and
                ' one ending 7/31 moves to the next; an end on 7/1 itself stays.
                If CompareTheDateIgnoringYear(firstDate, dteNextToDate) Then
                    ' that means I've crossed a New year and the Fiscal year is next 
                    strFiscalYear = (intYear + 1).ToString
                End If
            End If

            Return CreateNewBillHistoryRecord_MakeRecord(bacGuid, schHistory, nextBillFromDate, dteNextToDate, dueDateTime, strFiscalYear)

        End Function
        Private Function CompareTheDateIgnoringYear(ByVal firstDate As Date, ByVal adjustedToDate As Date) As Boolean

            ' Moving the end into the first date's year leaves only month and day to compare;
            ' DateAdd turns Feb 29 into Feb 28 in a non-leap year.
            Dim dateTest As Date = DateAdd(DateInterval.Year, firstDate.Year - adjustedToDate.Year, adjustedToDate)
            Return (firstDate < dateTest)
        End Function
        Private Function CreateNewBillHistoryRecord_MakeRecord(ByVal bacGuid As Guid, ByVal schHistory As Common.Schema.BilledHistory, ByVal fromDate As Date, ByVal toDate As Date, ByVal dueDate As Date, ByVal fiscalYear As String) As DataRow

            ' Each call builds its own table, so the returned row does not belong to any caller's
            ' table.
            Dim dtTo As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schHistory, False, False)
            Dim drNew As DataRow = dtTo.NewRow
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.GUID, False)) = Guid.NewGuid
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.Bill_From_Date, False)) = fromDate
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date, False)) = toDate
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.LastEditDate, False)) = Now
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.BillingAccountGUID, False)) = bacGuid
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.Due_Date, False)) = dueDate
            drNew(schHistory.Fn(Common.Schema.BilledHistory.Fields.Fiscal_Year, False)) = fiscalYear
            dtTo.Rows.Add(drNew)
            Return drNew

        End Function

        Public ReadOnly Property Progress As BillExecution.BillProgressHelper
            Get
                Return m_progressHelper
            End Get
        End Property

#Region " IDisposable Support "

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' The schema and DAO are only dropped, while the cycle table and progress
                    ' helper are disposed.
                    Me.m_schCycle = Nothing
                    If Not Me.m_dtCycle Is Nothing Then
                        Me.m_dtCycle.Dispose()
                        Me.m_dtCycle = Nothing
                    End If
                    Me.m_myDAO = Nothing
                    If Not m_progressHelper Is Nothing Then
                        m_progressHelper.Dispose()
                        m_progressHelper = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region


        Private Class NextBillDateInfo
            Public UsingDefaultDate As Boolean ' means, the Next bill from/to was due to the Start Date being changed.
            Public NextStartDate As Date?
        End Class
    End Class

End Class
