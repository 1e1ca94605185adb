' Property descriptors expose each cycle-plan row's sequence and its start, end, run and due month
' and day as separate integer columns over a CyclePlanDateItem. Each descriptor reads one item
' property in GetValue. Every descriptor except Sequence writes the value back in SetValue, after
' converting the raw cell value with TryInteger and 1 as its second argument. Writes go through
' the item's own setters, so one cell edit can rebuild a date, shift the neighbouring items and
' recompute the bill and due dates. Each PropertyName constant equals the display name passed to
' the base constructor.
Imports Unique.Utilities.ConvHelper

Namespace BillingCyclePlanBinding.BaseCyclePlan
Public Class SequenceProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Sequence"

    Sub New()
        MyBase.New("Sequence", True)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.Sequence
    End Function

    ''' <summary>
    ''' Any write is refused because the item exposes the sequence only as a read-only value taken
    ''' from the underlying record.
    ''' </summary>
    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        Throw New InvalidOperationException("Value is read-only for the field, " & Name)
    End Sub

End Class

Public Class StartMonthProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Start Month"

    Sub New()
        MyBase.New("Start Month", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.StartMonth
    End Function

    ''' <summary>
    ''' A month change keeps the day but clamps it to the new month's length, so day 31 moved to
    ''' month 2 becomes day 28 when GetYear yields 2010.
    ''' </summary>
    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        component.StartMonth = TryInteger(value, 1)
    End Sub
End Class
Public Class StartDayProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Start Day"

    Sub New()
        MyBase.New("Start Day", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.StartDay
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        ' A day that does not exist in the current start month is not clamped, and the item's
        ' setter throws IndexOutOfRangeException.
        component.StartDay = TryInteger(value, 1)
    End Sub
End Class

Public Class EndMonthProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "End Month"

    Sub New()
        MyBase.New("End Month", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.EndMonth
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        component.EndMonth = TryInteger(value, 1)
    End Sub
End Class
Public Class EndDayProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "End Day"

    Sub New()
        MyBase.New("End Day", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.EndDay
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        component.EndDay = TryInteger(value, 1)
    End Sub
End Class

Public Class RunMonthProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Run Month"

    Sub New()
        MyBase.New("Run Month", False)
    End Sub

    ''' <summary>
    ''' Run Month reads and writes the item's BillMonth, so edits move the billing date and leave
    ''' the cycle's range unchanged.
    ''' </summary>
    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.BillMonth
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        component.BillMonth = TryInteger(value, 1)
    End Sub
End Class
Public Class RunDayProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Run Day"

    Sub New()
        MyBase.New("Run Day", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.BillDay
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        component.BillDay = TryInteger(value, 1)
    End Sub
End Class

Public Class DueMonthProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Due Month"

    Sub New()
        MyBase.New("Due Month", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.DueMonth
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        ' The due date is stored separately from the end date, but any later end-date change
        ' recomputes it from the plan's day offset and overwrites this edit.
        component.DueMonth = TryInteger(value, 1)
    End Sub
End Class
Public Class DueDayProperty
    Inherits BaseIntProperty
    Public Const PropertyName As String = "Due Day"

    Sub New()
        MyBase.New("Due Day", False)
    End Sub

    Protected Overrides Function GetValue(component As CyclePlanDateItem) As Object
        Return component.DueDay
    End Function

    Protected Overrides Sub SetValue(component As CyclePlanDateItem, value As Object)
        component.DueDay = TryInteger(value, 1)
    End Sub
End Class
End Namespace
