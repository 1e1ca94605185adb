' Holds one period of a billing cycle plan, with its start, end, run and due dates kept on the
' underlying record. Years are synthesized from 2010 onward, so only month and day carry meaning.
' Items are linked through PreviousItem and NextItem. Editing a start or end date ripples through
' the neighbours so that each start stays one day after the previous end. Bill and due dates are
' the end date plus the offsets in the shared PlanPropertyData, and they are recomputed when those
' offsets change. Edits raise PropertyChanged, mostly with an empty name so that bound views
' refresh every column.
Imports System.ComponentModel
Imports Unique.CAIRS

Namespace BillingCyclePlanBinding
Public Class CyclePlanDateItem
    Implements INotifyPropertyChanged

    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

    Private Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Shared plan-wide offsets. WithEvents lets the handler at the end of the class recompute the
    ''' bill and due dates when an offset changes.
    ''' </summary>
    Private WithEvents m_planProperties As PlanPropertyData

    ''' <summary>
    ''' The ripple methods dereference both links directly, so both must be set before any start or
    ''' end date changes. GetYear also reads PreviousItem for every item whose Sequence is not 1.
    ''' </summary>
    Public PreviousItem As CyclePlanDateItem
    Public NextItem As CyclePlanDateItem

    Private m_cyclePlanRecord As Common.Helpers.Table.Billing.CyclePlan.FieldValueClass

    Public Sub New(planProperties As PlanPropertyData, relatedRecord As Common.Helpers.Table.Billing.CyclePlan.FieldValueClass)
        CyclePlanRecord = relatedRecord
        m_planProperties = planProperties
    End Sub

    Private Property CyclePlanRecord As Common.Helpers.Table.Billing.CyclePlan.FieldValueClass
        Set(value As Common.Helpers.Table.Billing.CyclePlan.FieldValueClass)
            m_cyclePlanRecord = value
        End Set
        Get
            Return m_cyclePlanRecord
        End Get
    End Property

    Public ReadOnly Property Sequence As Byte
        Get
            Return CyclePlanRecord.Sequence
        End Get
    End Property

    Public Property StartDate As Date
        Get
            Return CyclePlanRecord.FromDate
        End Get
        Set(value As Date)
            ' Only month and day are compared. The incoming year is discarded because CreateDate
            ' rebuilds it through GetYear.
            If value.Month <> StartMonth OrElse value.Day <> StartDay Then
                CyclePlanRecord.FromDate = CreateDate(value, False, True)
                OnPropertyChanged(String.Empty)
                ' If the span falls outside 5 to 65 days, the end moves to start plus 5 and the
                ' next item follows. The previous item's end is always pulled to the day before
                ' the new start.
                If AdjustEndDateIfNeeded() Then SetNextItemStart()
                SetPreviousItemEnd()
            End If
        End Set
    End Property
    Public Property StartMonth As Integer
        Get
            Return CyclePlanRecord.FromDate.Month
        End Get
        Set(value As Integer)
            If StartMonth <> value Then
                ' The day is clamped to the new month's length, so day 31 moved to month 4 becomes
                ' day 30 and the call does not fail.
                Dim newDate As Date = CreateDate(value, StartDay, True, True)
                StartDate = newDate
            End If
        End Set
    End Property
    Public Property StartDay As Integer
        Get
            Return CyclePlanRecord.FromDate.Day
        End Get
        Set(value As Integer)
            If StartDay <> value Then
                Dim newDate As Date = CreateDate(StartMonth, value, False, True)
                StartDate = newDate
            End If
        End Set
    End Property
    Public ReadOnly Property StartJulianDate As Integer
        Get
            Return StartDate.DayOfYear
        End Get
    End Property
    Public Property EndDate As Date
        Get
            Return CyclePlanRecord.ToDate
        End Get
        Set(value As Date)
            If value.Month <> EndMonth OrElse value.Day <> EndDay Then
                CyclePlanRecord.ToDate = CreateDate(value, False, False)
                ' If the span falls outside 5 to 65 days, the start moves to five days before the
                ' new end and the previous item's end follows. The next item's start always
                ' follows the new end.
                If AdjustStartDateIfNeeded() Then SetPreviousItemEnd()
                SetNextItemStart()
                AdjustBothDueDateAndBillDate()
                OnPropertyChanged(String.Empty)
            End If
        End Set
    End Property
    Public Property EndMonth As Integer
        Get
            Return CyclePlanRecord.ToDate.Month
        End Get
        Set(value As Integer)
            If EndMonth <> value Then
                Dim newDate As Date = CreateDate(value, EndDay, True, False)
                EndDate = newDate
            End If
        End Set
    End Property
    Public Property EndDay As Integer
        Get
            Return CyclePlanRecord.ToDate.Day
        End Get
        Set(value As Integer)
            If EndDay <> value Then
                Dim newDate As Date = CreateDate(EndMonth, value, False, False)
                EndDate = newDate
            End If
        End Set
    End Property
    Public ReadOnly Property EndJulianDate As Integer
        Get
            Return EndDate.DayOfYear
        End Get
    End Property
    Private m_inForward As Boolean
    ''' <summary>
    ''' Setting this item's forward flag means that a ripple which wraps around a circular chain
    ''' stops when it reaches the originating item again.
    ''' </summary>
    Private Sub SetNextItemStart()
        Try
            m_inForward = True
            NextItem.AdjustForward()
        Finally
            m_inForward = False
        End Try
    End Sub
    Public Sub AdjustForward()
        If m_inForward Then
            Return
        End If

        Try
            m_inForward = True
            ' The start becomes the day after the previous item's end, so a previous end of Jan 31
            ' gives Feb 1. When month and day already match, the ripple stops here.
            Dim newFromDate As Date = DateAdd(DateInterval.Day, 1, PreviousItem.EndDate)
            If Not DatesMatchIgnoringYear(CyclePlanRecord.FromDate, newFromDate) Then
                CyclePlanRecord.FromDate = CreateDate(newFromDate, False, True)
                ' This compares full dates, including the year. If the new start passes the end,
                ' the end is pushed to start plus 5 days and the derived dates follow.
                If StartDate > EndDate Then
                    CyclePlanRecord.ToDate = DateAdd(DateInterval.Day, 5, StartDate)
                    AdjustBothDueDateAndBillDate()
                End If
                OnPropertyChanged(String.Empty)
                NextItem.AdjustForward()
            End If
        Finally
            m_inForward = False
        End Try
    End Sub
    Private Function DatesMatchIgnoringYear(ByVal firstDate As Date, ByVal secondDate As Date) As Boolean
        If firstDate.Month <> secondDate.Month Then Return False
        If firstDate.Day <> secondDate.Day Then Return False

        Return True
    End Function

    Private m_inBackward As Boolean
    Private Sub SetPreviousItemEnd()
        Try
            m_inBackward = True
            PreviousItem.AdjustBackward()
        Finally
            m_inBackward = False
        End Try
    End Sub
    Public Sub AdjustBackward()
        If m_inBackward Then
            Return
        End If

        Try
            m_inBackward = True
            ' Mirror of AdjustForward. The end becomes the day before the next item's start, and
            ' the ripple moves to earlier items until one already matches.
            Dim newToDate As Date = DateAdd(DateInterval.Day, -1, NextItem.StartDate)
            If Not DatesMatchIgnoringYear(CyclePlanRecord.ToDate, newToDate) Then
                CyclePlanRecord.ToDate = CreateDate(newToDate.Month, newToDate.Day, False, False)
                AdjustBothDueDateAndBillDate()
                If StartDate > EndDate Then
                    Dim newFromDate As Date = DateAdd(DateInterval.Day, -5, EndDate)
                    CyclePlanRecord.FromDate = CreateDate(newFromDate.Month, newFromDate.Day, False, True)
                    ' The end is rebuilt after the start moves because, for Sequence 1, GetYear
                    ' chooses the end's year by comparing its month with StartMonth, and a new
                    ' start month can change that year.
                    CyclePlanRecord.ToDate = CreateDate(newToDate.Month, newToDate.Day, False, False)
                End If
                OnPropertyChanged(String.Empty)
                PreviousItem.AdjustBackward()
            End If
        Finally
            m_inBackward = False
        End Try
    End Sub

    Public Property BillMonth As Integer
        Get
            Return CyclePlanRecord.BillingDate.Month
        End Get
        Set(value As Integer)
            If CyclePlanRecord.BillingDate.Month <> value Then
                Dim newDate As Date = CreateDate(value, BillDay, True, False)
                BillDate = newDate
            End If
        End Set
    End Property
    Public Property BillDay As Integer
        Get
            Return CyclePlanRecord.BillingDate.Day
        End Get
        Set(value As Integer)
            If CyclePlanRecord.BillingDate.Day <> value Then
                Dim newDate As Date = CreateDate(BillMonth, value, False, False)
                BillDate = newDate
            End If
        End Set
    End Property
    Public Property BillDate As Date
        Get
            Return CyclePlanRecord.BillingDate
        End Get
        Set(value As Date)
            If BillDate <> value Then
                CyclePlanRecord.BillingDate = value
                OnPropertyChanged("BillDate")
            End If
        End Set
    End Property
    Public Property DueMonth As Integer
        Get
            Return CyclePlanRecord.DueDate.Month
        End Get
        Set(value As Integer)
            If CyclePlanRecord.DueDate.Month <> value Then
                Dim newDate As Date = CreateDate(value, DueDay, True, False)
                DueDate = newDate
            End If
        End Set
    End Property
    Public Property DueDay As Integer
        Get
            Return CyclePlanRecord.DueDate.Day
        End Get
        Set(value As Integer)
            If CyclePlanRecord.DueDate.Day <> value Then
                Dim newDate As Date = CreateDate(DueMonth, value, False, False)
                DueDate = newDate
            End If
        End Set
    End Property
    Public Property DueDate As Date
        Get
            Return CyclePlanRecord.DueDate
        End Get
        Set(value As Date)
            If DueDate <> value Then
                CyclePlanRecord.DueDate = value
                OnPropertyChanged("DueDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Synthesizes a year so that month and day pairs order correctly across the year boundary. For
    ''' Sequence 1 the start is always 2010, and a later date whose month is before StartMonth falls
    ''' in 2011, so a start in October with end month 1 gives 2011. Later items use 2011 when the
    ''' month is before the previous item's end month, and the previous end's year otherwise.
    ''' </summary>
    Private Function GetYear(ByVal month As Integer, ByVal isStartDate As Boolean) As Integer
        If Sequence = 1 Then
            If isStartDate Then
                Return 2010
            End If

            If month < StartMonth Then
                Return 2011
            Else
                Return 2010
            End If
        Else
            If month < PreviousItem.EndMonth Then
                Return 2011
            Else
                Return PreviousItem.EndDate.Year
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds a date from month and day, taking the year from GetYear. Date.DaysInMonth throws for
    ''' a month outside 1 to 12 before any fallback runs.
    ''' </summary>
    Private Function CreateDate(ByVal month As Integer, ByVal day As Integer, allowNewDayIfInvalid As Boolean, ByVal isStartDate As Boolean) As Date
        Dim daysInMonth As Integer = Date.DaysInMonth(GetYear(month, isStartDate), month)

        Dim newDate As Date?

        If daysInMonth >= day Then
            newDate = TryCreateDate(month, day, isStartDate)
        End If

        ' When clamping is allowed, a day beyond the month becomes its last day, so February 30 in
        ' 2010 becomes February 28. Any other failure, such as day 0, becomes day 1.
        If Not newDate.HasValue AndAlso allowNewDayIfInvalid Then
            If day > daysInMonth Then
                day = daysInMonth
            Else
                day = 1
            End If
            newDate = TryCreateDate(month, day, isStartDate)
        End If

        If Not newDate.HasValue Then
            Throw New IndexOutOfRangeException("The value entered does not create a valid date.")
        Else
            Return newDate.Value
        End If
    End Function

    Private Function CreateDate(ByVal templateDate As Date, allowNewDayIfInvalid As Boolean, ByVal isStartDate As Boolean) As Date
        Return CreateDate(templateDate.Month, templateDate.Day, allowNewDayIfInvalid, isStartDate)
    End Function

    Private Function TryCreateDate(ByVal month As Integer, ByVal day As Integer, ByVal isStartDate As Boolean) As Date?
        Try
            Return New Date(GetYear(month, isStartDate), month, day)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function AdjustStartDateIfNeeded() As Boolean
        If NeedDateAdjustment() Then
            CyclePlanRecord.FromDate = DateAdd(DateInterval.Day, -5, EndDate)
            Return True
        End If
        Return False
    End Function

    Private Function AdjustEndDateIfNeeded() As Boolean
        If NeedDateAdjustment() Then
            CyclePlanRecord.ToDate = DateAdd(DateInterval.Day, 5, StartDate)
            AdjustBothDueDateAndBillDate()
            Return True
        End If
        Return False
    End Function

    Private Function NeedDateAdjustment() As Boolean
        Dim diff As Long = DaysBetweenStartAndEndDates()
        ' Spans shorter than 5 days or longer than 65 days trigger an adjustment. For example, Mar
        ' 1 to Mar 3 is 2 days, so the end is moved to Mar 6.
        If diff < 5 OrElse diff > 65 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function DaysBetweenStartAndEndDates() As Long
        ' Works on day of year and wraps across the year end by adding 365. Start Dec 20 (day 354)
        ' and end Jan 10 (day 10) give 10 + 365 - 354 = 21.
        If EndJulianDate < StartJulianDate Then
            Return EndJulianDate + 365 - StartJulianDate
        Else
            Return EndJulianDate - StartJulianDate
        End If
    End Function
    Public ReadOnly Property OverlapsYear As Boolean
        Get
            ' True when the period crosses from December into January, detected by the start's day
            ' of year exceeding the end's.
            Return StartJulianDate > EndJulianDate
        End Get
    End Property


    Private Sub AdjustBothDueDateAndBillDate()
        AdjustBillDate()
        AdjustDueDate()
    End Sub

    Private Sub AdjustBillDate()
        ' The bill date is the end date plus the plan's offset, so an end of Jan 31 with offset 5
        ' gives Feb 5.
        BillDate = DateAdd(DateInterval.Day, m_planProperties.NumberOfDaysUntilBillingDateAfterEndDate, EndDate)
    End Sub

    Private Sub AdjustDueDate()
        DueDate = DateAdd(DateInterval.Day, m_planProperties.NumberOfDaysUntilDueDateAfterEndDate, EndDate)
    End Sub

    Private Sub m_planProperties_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles m_planProperties.PropertyChanged
        ' Names are matched against the descriptors' display-name constants. Only a change
        ' reported under exactly one of those names recomputes a single date, and any other name,
        ' including an empty one, recomputes both.
        Select Case e.PropertyName
            Case BaseProperties.DaysUntilBillDateProperty.PropertyName
                AdjustBillDate()

            Case BaseProperties.DaysUntilDueDateProperty.PropertyName
                AdjustDueDate()

            Case Else
                AdjustBothDueDateAndBillDate()

        End Select
    End Sub

End Class
End Namespace
