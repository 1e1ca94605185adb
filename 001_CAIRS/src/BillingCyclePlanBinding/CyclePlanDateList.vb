' Presents a list of cycle plan records as a grid-bindable list of date items, links each item to
' its neighbours in a ring, and turns each item's PropertyChanged into a ListChanged for that row.
' The grid sees only the nine columns returned by the ITypedList members, not the item's own
' public properties. SetupMonthDropdowns looks up grid columns by key, so it only works once the
' grid is bound and has columns with those exact keys.
Imports System.ComponentModel
Imports Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan
Imports CAIRS.BillingCyclePlanBinding.BaseCyclePlan
Imports Infragistics.Win.UltraWinGrid

Namespace BillingCyclePlanBinding
Public Class CyclePlanDateList
    Inherits BindingList(Of CyclePlanDateItem)
    Implements ITypedList
    Private m_myProperties As PropertyDescriptorCollection

    ''' <summary>
    ''' SetupList runs before the flags are set, so the initial Adds happen under the default
    ''' settings. Afterwards the grid may edit rows in place but may not add or delete them.
    ''' </summary>
    Public Sub New(ByVal planProperties As PlanPropertyData, ByVal lstData As List(Of Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass))
        SetupList(planProperties, lstData)
        AllowEdit = True
        AllowNew = False
        AllowRemove = False 'This makes no sense at all
    End Sub
    Private Sub SetupList(ByVal planProperties As PlanPropertyData, ByVal lstData As List(Of Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass))
        ' Holds the item added on the previous pass so that each new item can be linked to it in
        ' both directions.
        Dim lastItem As CyclePlanDateItem = Nothing

        For Each fv As Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass In lstData
            Dim d As New CyclePlanDateItem(planProperties, fv)
            MyBase.Add(d)
            If lastItem IsNot Nothing Then
                lastItem.NextItem = d
                d.PreviousItem = lastItem
            End If
            lastItem = d
            ' Each item is subscribed so that ItemPropertyChanged can report its edits to the
            ' bound grid.
            AddHandler d.PropertyChanged, AddressOf ItemPropertyChanged
        Next
        'After the loop is finished, item[0].PreviousItem = lastitem, and lastitem.NextItem = item(0)
        If lastItem IsNot Nothing Then
            ' With a single item, that item becomes its own NextItem and PreviousItem. With an
            ' empty lstData, lastItem stays Nothing and Item(0) is never touched.
            lastItem.NextItem = MyBase.Item(0)
            MyBase.Item(0).PreviousItem = lastItem
        End If
    End Sub

    Private Sub ItemPropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        Dim d As CyclePlanDateItem = DirectCast(sender, CyclePlanDateItem)
        ' IndexOf is a linear search. The position it finds lets the ItemChanged event refresh
        ' just that one row.
        Dim position As Integer = Me.IndexOf(d)
        MyBase.OnListChanged(New ListChangedEventArgs(ListChangedType.ItemChanged, position))
    End Sub
    ' Return the property descriptors.
    Public Function GetItemProperties( _
        ByVal listAccessors() As PropertyDescriptor) _
        As PropertyDescriptorCollection Implements System.ComponentModel.ITypedList.GetItemProperties
        ' The collection is built once and cached. listAccessors is ignored, so every call returns
        ' the same nine descriptors.
        If m_myProperties Is Nothing Then
            m_myProperties = New PropertyDescriptorCollection( _
                AllProperties())
        End If
        Return m_myProperties
    End Function

    ' Return list of all property descriptors.
    Private Function AllProperties() As PropertyDescriptor()
        ' The capacity of 9 matches the nine descriptors added below. The order they are added in
        ' is their order in the collection.
        Dim props As New List(Of PropertyDescriptor)( _
            9)
        props.Add(New SequenceProperty)
        props.Add(New StartMonthProperty)
        props.Add(New StartDayProperty)
        props.Add(New EndMonthProperty)
        props.Add(New EndDayProperty)
        props.Add(New RunMonthProperty)
        props.Add(New RunDayProperty)
        props.Add(New DueMonthProperty)
        props.Add(New DueDayProperty)
        Return props.ToArray()
    End Function

    Public Function GetListName( _
        ByVal listAccessors() As PropertyDescriptor) _
        As String Implements System.ComponentModel.ITypedList.GetListName
        Return GetType(CyclePlanDateItem).Name
    End Function
    Public Sub SetupMonthDropdowns(ByVal grdPlan As UltraGrid)
        ' One value list instance is shared by all four month columns.
        Dim l As Infragistics.Win.IValueList = CreateMonthValueList()
        grdPlan.Rows.Band.Columns("Start Month").ValueList = l
        grdPlan.Rows.Band.Columns("End Month").ValueList = l
        grdPlan.Rows.Band.Columns("Run Month").ValueList = l
        grdPlan.Rows.Band.Columns("Due Month").ValueList = l
    End Sub
    Private Function CreateMonthValueList() As Infragistics.Win.IValueList
        Dim l As New Infragistics.Win.ValueList
        ' Each item stores the month number as its data value and the text from MonthWithName as
        ' its display text.
        For i As Integer = 1 To 12
            l.ValueListItems.Add(GetMonthNumberAndName(i))
        Next
        Return l
    End Function
    Private Function GetMonthNumberAndName(ByVal monthNumber As Integer) As Infragistics.Win.ValueListItem
        Dim v As New Infragistics.Win.ValueListItem(monthNumber, MonthWithName(monthNumber))
        Return v

    End Function
    Private Function MonthWithName(ByVal monthNumber As Integer) As String
        ' For example, 3 gives "March (3)", with the month name taken from the current culture.
        Return MonthName(monthNumber, False) & " (" & monthNumber.ToString & ")"
    End Function
End Class
End Namespace
