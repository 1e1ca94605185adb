' A user control that exposes Text, label text, a tooltip and two visibility settings as
' dependency properties that its markup binds to. All five are registered for this type alone.
' RequiredVisibility defaults to Hidden and LabelVisibility to Visible. Getters for the text
' values return the result of the imported ObjectToString helper, while setters store values
' unchanged.
Imports Unique.Utilities.StringManip

Namespace Adaptive.Editor
    ''' <summary>
    ''' Interaction Logic for TextEditor.xaml
    ''' </summary>
    Public Class TextEditor
        Inherits System.Windows.Controls.UserControl

        ''' <summary>
        ''' Bindings that target Text go through the dependency property system directly, so neither
        ''' ObjectToString in the getter nor anything else in the wrapper affects them.
        ''' </summary>
        Public Shared ReadOnly TextProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("Text", GetType(String), GetType(TextEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTextProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelText", GetType(Object), GetType(TextEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTooltipProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelTooltip", GetType(Object), GetType(TextEditor), New System.Windows.PropertyMetadata(Nothing))
        ''' <summary>
        ''' In WPF, Hidden still reserves layout space, unlike Collapsed, so switching this to
        ''' Visible later does not move neighbouring elements.
        ''' </summary>
        Public Shared ReadOnly RequiredVisibilityProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("RequiredVisibility", GetType(System.Windows.Visibility), GetType(TextEditor), New System.Windows.PropertyMetadata(System.Windows.Visibility.Hidden))
        Public Shared ReadOnly LabelVisibilityProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelVisibility", GetType(System.Windows.Visibility), GetType(TextEditor), New System.Windows.PropertyMetadata(System.Windows.Visibility.Visible))

        Public Sub New()
            Me.InitializeComponent()
        End Sub
        Public Property Text As String
            Get
                ' Returns ObjectToString applied to the stored value. When nothing has been set,
                ' this is the helper's result for Nothing.
                Return ObjectToString(MyBase.GetValue(TextEditor.TextProperty))
            End Get
            Set(value As String)
                MyBase.SetValue(TextEditor.TextProperty, value)
            End Set
        End Property
        Public Property LabelText As Object
            Get
                Return ObjectToString(MyBase.GetValue(TextEditor.LabelTextProperty))
            End Get
            Set(value As Object)
                MyBase.SetValue(TextEditor.LabelTextProperty, value)
            End Set
        End Property
        Public Property LabelTooltip As Object
            Get
                Return ObjectToString(MyBase.GetValue(TextEditor.LabelTooltipProperty))
            End Get
            Set(value As Object)
                MyBase.SetValue(TextEditor.LabelTooltipProperty, value)
            End Set
        End Property
        Public Property RequiredVisibility As System.Windows.Visibility
            Get
                ' CByte takes the Byte value beneath Visibility (Visible 0, Hidden 1, Collapsed
                ' 2), and the return converts it back. With the default, this gives Hidden.
                Return CByte(MyBase.GetValue(TextEditor.RequiredVisibilityProperty))
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(TextEditor.RequiredVisibilityProperty, value)
            End Set
        End Property
        Public Property LabelVisibility As System.Windows.Visibility
            Get
                Return DirectCast(MyBase.GetValue(TextEditor.LabelVisibilityProperty), System.Windows.Visibility)
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(TextEditor.LabelVisibilityProperty, value)
            End Set
        End Property
    End Class
End Namespace
