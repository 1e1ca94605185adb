' A user control that owns the registrations of DataElementName, DataValue and LabelVisibility,
' which other editors pick up through AddOwner, and exposes them as the IBoundEditor members.
' Markup bindings read and write these values through the dependency property system, so the CLR
' wrappers below only forward to GetValue and SetValue.
Namespace Adaptive.Editor
    ''' <summary>
    ''' Interaction Logic for BoundTextEditor.xaml
    ''' </summary>
    Public Class BoundTextEditor
        Inherits System.Windows.Controls.UserControl
        Implements IBoundEditor

        ''' <summary>
        ''' The registered name must match the CLR property name so that markup can resolve it. The
        ''' Object type accepts any bound value, and the default is Nothing.
        ''' </summary>
        Public Shared ReadOnly DataElementNameProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("DataElementName", GetType(Object), GetType(BoundTextEditor), New System.Windows.PropertyMetadata(Nothing))
        ''' <summary>
        ''' BoundReadonlyTextEditor shares this identifier through AddOwner, so a change to the
        ''' metadata here also changes that control's default.
        ''' </summary>
        Public Shared ReadOnly DataValueProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("DataValue", GetType(Object), GetType(BoundTextEditor), New System.Windows.PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelVisibilityProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelVisibility", GetType(System.Windows.Visibility), GetType(BoundTextEditor), New System.Windows.PropertyMetadata(System.Windows.Visibility.Visible))

        Public Sub New()
            Me.InitializeComponent()
        End Sub
        ''' <summary>
        ''' Markup bindings call SetValue directly rather than this setter, so logic added to the
        ''' wrapper would not run for bound values.
        ''' </summary>
        Public Property DataElementName As Object Implements IBoundEditor.DataElementName
            Get
                Return MyBase.GetValue(BoundTextEditor.DataElementNameProperty)
            End Get
            Set(value As Object)
                MyBase.SetValue(BoundTextEditor.DataElementNameProperty, value)
            End Set
        End Property
        Public Property DataValue As Object Implements IBoundEditor.DataValue
            Get
                Return MyBase.GetValue(BoundTextEditor.DataValueProperty)
            End Get
            Set(value As Object)
                MyBase.SetValue(BoundTextEditor.DataValueProperty, value)
            End Set
        End Property
        Public Property LabelVisibility As System.Windows.Visibility Implements IBoundEditor.LabelVisibility
            Get
                Return DirectCast(MyBase.GetValue(BoundTextEditor.LabelVisibilityProperty), System.Windows.Visibility)
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(BoundTextEditor.LabelVisibilityProperty, value)
            End Set
        End Property
    End Class
End Namespace
