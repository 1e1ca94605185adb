Imports System.Windows

Namespace UserControl
    ''' <summary>
    ''' The small button beside a field (select, list, add new): its look comes from
    ''' FieldButtonStyle, and a press raises Click from this control, so handlers read the field
    ''' from its DataContext.
    ''' </summary>
    Public Class FieldButton

        Public Shared ReadOnly FieldButtonStyleProperty As DependencyProperty = DependencyProperty.Register("FieldButtonStyle", GetType(Style), GetType(FieldButton), New PropertyMetadata(Nothing))

        Public Property FieldButtonStyle As Style
            Get
                Return CType(GetValue(FieldButtonStyleProperty), Style)
            End Get
            Set(value As Style)
                SetValue(FieldButtonStyleProperty, value)
            End Set
        End Property

        Public Shared ReadOnly ClickEvent As RoutedEvent = EventManager.RegisterRoutedEvent("Click", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(FieldButton))

        Public Custom Event Click As RoutedEventHandler
            AddHandler(value As RoutedEventHandler)
                Me.AddHandler(ClickEvent, value)
            End AddHandler
            RemoveHandler(value As RoutedEventHandler)
                Me.RemoveHandler(ClickEvent, value)
            End RemoveHandler
            RaiseEvent(sender As Object, e As RoutedEventArgs)
                Me.RaiseEvent(e)
            End RaiseEvent
        End Event

        Private Sub btnField_Click(sender As Object, e As RoutedEventArgs)
            e.Handled = True
            RaiseEvent Click(Me, New RoutedEventArgs(ClickEvent, Me))
        End Sub
    End Class
End Namespace
