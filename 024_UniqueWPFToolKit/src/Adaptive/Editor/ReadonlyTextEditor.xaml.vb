' A user control that exposes Text, LabelText, LabelTooltip and LabelVisibility as dependency
' properties registered for this type alone. The three text values default to Nothing and the
' label visibility to Visible. Getters for the text values return the result of the imported
' ObjectToString helper, while setters store values unchanged. As a result, a value read through
' the CLR property can differ from the one stored.
Imports Unique.Utilities.StringManip

Namespace Adaptive.Editor
    ''' <summary>
    ''' Interaction Logic for ReadonlyTextEditor.xaml
    ''' </summary>
    Public Class ReadonlyTextEditor
        Inherits System.Windows.Controls.UserControl

        ''' <summary>
        ''' The property is registered as String, so the dependency property system rejects values
        ''' of other types at SetValue. The wrapper's setter also accepts only String.
        ''' </summary>
        Public Shared ReadOnly TextProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("Text", GetType(String), GetType(ReadonlyTextEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTextProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelText", GetType(Object), GetType(ReadonlyTextEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTooltipProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelTooltip", GetType(Object), GetType(ReadonlyTextEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelVisibilityProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelVisibility", GetType(System.Windows.Visibility), GetType(ReadonlyTextEditor), New System.Windows.PropertyMetadata(System.Windows.Visibility.Visible))

        ''' <summary>
        ''' Loads the control's markup. The named elements it declares are available only after this
        ''' call.
        ''' </summary>
        Public Sub New()
            Me.InitializeComponent()
        End Sub
        Public Property Text As String
            Get
                Return ObjectToString(MyBase.GetValue(ReadonlyTextEditor.TextProperty))
            End Get
            Set(value As String)
                MyBase.SetValue(ReadonlyTextEditor.TextProperty, value)
            End Set
        End Property
        Public Property LabelText As Object
            Get
                Return ObjectToString(MyBase.GetValue(ReadonlyTextEditor.LabelTextProperty))
            End Get
            Set(value As Object)
                MyBase.SetValue(ReadonlyTextEditor.LabelTextProperty, value)
            End Set
        End Property
        Public Property LabelTooltip As Object
            Get
                Return ObjectToString(MyBase.GetValue(ReadonlyTextEditor.LabelTooltipProperty))
            End Get
            Set(value As Object)
                MyBase.SetValue(ReadonlyTextEditor.LabelTooltipProperty, value)
            End Set
        End Property
        ''' <summary>
        ''' This property is registered separately from BoundTextEditor's LabelVisibilityProperty,
        ''' so metadata set on that property does not affect this control.
        ''' </summary>
        Public Property LabelVisibility As System.Windows.Visibility
            Get
                Return DirectCast(MyBase.GetValue(ReadonlyTextEditor.LabelVisibilityProperty), System.Windows.Visibility)
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(ReadonlyTextEditor.LabelVisibilityProperty, value)
            End Set
        End Property
    End Class
End Namespace
