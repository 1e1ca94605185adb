' A user control that exposes a Boolean Value, label text, a tooltip and two visibility settings
' as dependency properties for its markup to bind to. Unlike the bound editors, its getters pass
' stored values through the imported helpers TryBoolean and ObjectToString before returning them.
' Its setters store what they are given unchanged. LabelVisibility shares BoundTextEditor's
' registration through AddOwner and inherits its Visible default.
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.StringManip

Namespace Adaptive.Editor
    ''' <summary>
    ''' Interaction Logic for CheckboxEditor.xaml
    ''' </summary>
    Public Class CheckboxEditor
        Inherits System.Windows.Controls.UserControl

        Public Shared ReadOnly ValueProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("Value", GetType(Boolean), GetType(CheckboxEditor), New System.Windows.PropertyMetadata(False))
        Public Shared ReadOnly LabelTextProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelText", GetType(Object), GetType(CheckboxEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTooltipProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelTooltip", GetType(Object), GetType(CheckboxEditor), New System.Windows.PropertyMetadata(Nothing))
        ''' <summary>
        ''' Defaults to Hidden. In WPF, a Hidden element keeps its layout space while it is not
        ''' drawn, so showing it later does not shift the surrounding layout.
        ''' </summary>
        Public Shared ReadOnly RequiredVisibilityProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("RequiredVisibility", GetType(System.Windows.Visibility), GetType(CheckboxEditor), New System.Windows.PropertyMetadata(System.Windows.Visibility.Hidden))
        Public Shared ReadOnly LabelVisibilityProperty As System.Windows.DependencyProperty = BoundTextEditor.LabelVisibilityProperty.AddOwner(GetType(CheckboxEditor))

        Public Sub New()
            Me.InitializeComponent()
        End Sub
        Public Property Value As Boolean
            Get
                ' The CLR getter does not return the stored object as is. It returns the result of
                ' TryBoolean, called with False as its second argument. Bindings bypass this
                ' getter and see the raw stored value.
                Return TryBoolean(MyBase.GetValue(CheckboxEditor.ValueProperty), False)
            End Get
            Set(value As Boolean)
                MyBase.SetValue(CheckboxEditor.ValueProperty, value)
            End Set
        End Property
        Public Property LabelText As Object
            Get
                ' The property is typed Object, but this getter returns what ObjectToString yields
                ' rather than the object that was set.
                Return ObjectToString(MyBase.GetValue(CheckboxEditor.LabelTextProperty))
            End Get
            Set(value As Object)
                MyBase.SetValue(CheckboxEditor.LabelTextProperty, value)
            End Set
        End Property
        Public Property LabelTooltip As Object
            Get
                Return ObjectToString(MyBase.GetValue(CheckboxEditor.LabelTooltipProperty))
            End Get
            Set(value As Object)
                MyBase.SetValue(CheckboxEditor.LabelTooltipProperty, value)
            End Set
        End Property
        Public Property RequiredVisibility As System.Windows.Visibility
            Get
                ' The underlying type of Visibility is Byte, so CByte yields its numeric value
                ' (Visible 0, Hidden 1, Collapsed 2), which is converted back to Visibility on
                ' return. With the default, this gives Hidden.
                Return CByte(MyBase.GetValue(CheckboxEditor.RequiredVisibilityProperty))
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(CheckboxEditor.RequiredVisibilityProperty, value)
            End Set
        End Property
        Public Property LabelVisibility As System.Windows.Visibility
            Get
                Return DirectCast(MyBase.GetValue(CheckboxEditor.LabelVisibilityProperty), System.Windows.Visibility)
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(CheckboxEditor.LabelVisibilityProperty, value)
            End Set
        End Property
    End Class
End Namespace
