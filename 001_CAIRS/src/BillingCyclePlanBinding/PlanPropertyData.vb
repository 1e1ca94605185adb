' Holds a cycle plan's two day counts and raises PropertyChanged when either count changes. Each
' setter lifts values below 1 up to 1. It raises the event only when the stored value really
' changes. The event carries a caption-like name instead of the property's own name.
Imports System.ComponentModel

Namespace BillingCyclePlanBinding
Public Class PlanPropertyData
    Implements INotifyPropertyChanged

    Dim m_NumberOfDaysUntilDueDateAfterEndDate As Byte
    Public Property NumberOfDaysUntilDueDateAfterEndDate As Byte
        Get
            Return m_NumberOfDaysUntilDueDateAfterEndDate
        End Get
        Set(ByVal value As Byte)
            ' A Byte cannot be negative, so only 0 is caught here. Setting 0 stores 1, and then no
            ' event is raised if 1 was already stored.
            If value < 1 Then
                value = 1
            End If
            If m_NumberOfDaysUntilDueDateAfterEndDate <> value Then
                m_NumberOfDaysUntilDueDateAfterEndDate = value
                ' Listeners must match this caption text, not the name
                ' NumberOfDaysUntilDueDateAfterEndDate.
                OnPropertyChanged("Days to Wait Until Bill is Due")
            End If
        End Set
    End Property
    Dim m_NumberOfDaysUntilBillingDateAfterEndDate As Byte
    Public Property NumberOfDaysUntilBillingDateAfterEndDate As Byte
        Get
            Return m_NumberOfDaysUntilBillingDateAfterEndDate
        End Get
        Set(ByVal value As Byte)
            If value < 1 Then
                value = 1
            End If
            If m_NumberOfDaysUntilBillingDateAfterEndDate <> value Then
                m_NumberOfDaysUntilBillingDateAfterEndDate = value
                ' As with the due-date count, listeners must match this caption text.
                OnPropertyChanged("Days to Wait Before Running Bill")
            End If
        End Set
    End Property
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private Sub OnPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace
