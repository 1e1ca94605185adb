Imports System.ComponentModel
Imports Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan
Imports CAIRS.BillingCyclePlanBinding.BaseProperties
Namespace BillingCyclePlanBinding
''' <summary>
''' A one-row list that exposes the plan's waiting days to the grid through its own property
''' descriptors.
''' </summary>
Public Class PlanPropertyList
    Inherits BindingList(Of PlanPropertyData)
    Implements ITypedList 'I need this in the class to have any effect on the data grid

    Private m_myProperties As PropertyDescriptorCollection

    ''' <summary>
    ''' Create my custom List for the binding on the cycle plan screen
    ''' </summary>
    ''' <param name="templateCyclePlanRecord">This is a dummy data record with the billing date and the due date set to properly values.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal templateCyclePlanRecord As Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass)
        Dim propertyData As New PlanPropertyData
        ' The value is the day gap from ToDate to BillingDate, made positive and kept within 1 to
        ' 255 so it fits a Byte. For example, ToDate Jan 31 and BillingDate Feb 5 give 5. A gap of
        ' 0 gives 1, and a gap of 300 gives 255.
        propertyData.NumberOfDaysUntilBillingDateAfterEndDate = ReturnValueWithinRange(DateDiff(DateInterval.Day, templateCyclePlanRecord.ToDate, templateCyclePlanRecord.BillingDate), 1, 255)
        propertyData.NumberOfDaysUntilDueDateAfterEndDate = ReturnValueWithinRange(DateDiff(DateInterval.Day, templateCyclePlanRecord.ToDate, templateCyclePlanRecord.DueDate), 1, 255)
        Me.Add(propertyData)
        ' The grid may edit the single row but may not add or delete rows.
        AllowEdit = True
        AllowNew = False
        AllowRemove = False 'This makes no sense with only 1 record
    End Sub
    Private Function ReturnValueWithinRange(ByVal value As Long, ByVal minValue As Byte, ByVal maxValue As Byte) As Byte
        ' A date earlier than ToDate gives a negative gap; its absolute value is used, so -3
        ' becomes 3.
        value = Math.Abs(value)
        If value < minValue Then
            Return minValue
        ElseIf value > maxValue Then
            Return maxValue
        Else
            Return CByte(value)
        End If
    End Function
    Private Sub ItemPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Dim d As PlanPropertyData = DirectCast(sender, PlanPropertyData)
        Dim position As Integer = Me.IndexOf(d)
        MyBase.OnListChanged(New ListChangedEventArgs(ListChangedType.ItemChanged, position))
    End Sub
    ' Return the property descriptors.
    Public Function GetItemProperties( _
        ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) _
        As System.ComponentModel.PropertyDescriptorCollection _
        Implements System.ComponentModel.ITypedList.GetItemProperties
        ' The descriptor collection is built once and cached, so the set of columns is fixed for
        ' the life of the list.
        If m_myProperties Is Nothing Then
            m_myProperties = New PropertyDescriptorCollection( _
                AllProperties())
        End If
        Return m_myProperties
    End Function

    ' Return list of all property descriptors.
    Private Function AllProperties() As PropertyDescriptor()
        Dim props As New List(Of PropertyDescriptor)( _
            2)
        props.Add(New DaysUntilBillDateProperty)
        props.Add(New DaysUntilDueDateProperty)

        Return props.ToArray()
    End Function

    Public Function GetListName( _
        ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) _
        As String Implements System.ComponentModel.ITypedList.GetListName
        ' Uses the item type name as the list name, whatever accessors are passed.
        Return GetType(PlanPropertyData).Name
    End Function
End Class
End Namespace
