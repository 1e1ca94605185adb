' Code-behind for a component group view whose layout is selected by the ViewStyle dependency
' property.
Imports System.Windows
Imports System.Windows.Controls
Imports UWTK = Unique.WPFToolKit
Imports UFOCBO = Unique.Framework.Orders.CustomBO

Namespace WorkOrder.Child
    Public Class OrderComponentGroupControl

        ''' <summary>
        ''' Defaults to the List style when no value is set or bound.
        ''' </summary>
        Public Shared ReadOnly ViewStyleProperty As DependencyProperty = DependencyProperty.Register("ViewStyle", GetType(ComponentViewModel.ViewStyleValue), GetType(OrderComponentGroupControl), New PropertyMetadata(ComponentViewModel.ViewStyleValue.List))

        Public Property ViewStyle As ComponentViewModel.ViewStyleValue
            Get
                ' GetValue returns Object; the return relies on an implicit conversion to the
                ' enum.
                Return GetValue(ViewStyleProperty)
            End Get
            Set(value As ComponentViewModel.ViewStyleValue)
                SetValue(ViewStyleProperty, value)
            End Set
        End Property
    End Class
End Namespace
