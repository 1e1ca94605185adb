' A behavior that marks the preview mouse-wheel event of its element as handled, then raises a new
' bubbling MouseWheel event from the same element. The new event keeps the original device,
' timestamp and delta. The handler is attached in OnAttached and removed in OnDetaching.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Interactivity
Imports System.Windows.Controls
Namespace UIBehavior
Public NotInheritable Class IgnoreMouseWheelBehavior
    Inherits Behavior(Of UIElement)

    Protected Overrides Sub OnAttached()
        MyBase.OnAttached()
        AddHandler AssociatedObject.PreviewMouseWheel, AddressOf AssociatedObject_PreviewMouseWheel
    End Sub

    Protected Overrides Sub OnDetaching()
        ' Removed before the base call, while AssociatedObject still refers to the element.
        RemoveHandler AssociatedObject.PreviewMouseWheel, AddressOf AssociatedObject_PreviewMouseWheel
        MyBase.OnDetaching()
    End Sub

    Private Sub AssociatedObject_PreviewMouseWheel(sender As Object, e As MouseWheelEventArgs)
        ' Handling the tunnelling preview stops the original bubbling MouseWheel from reaching
        ' ordinary handlers.
        e.Handled = True

        Dim eventArg = New MouseWheelEventArgs(e.MouseDevice, e.Timestamp, e.Delta) With { _
         .RoutedEvent = UIElement.MouseWheelEvent _
        }
        AssociatedObject.RaiseEvent(eventArg)
    End Sub
End Class
End Namespace
