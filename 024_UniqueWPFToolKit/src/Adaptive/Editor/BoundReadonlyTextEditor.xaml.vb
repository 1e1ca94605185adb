' A user control that exposes the IBoundEditor members DataElementName, DataValue and
' LabelVisibility as dependency properties that markup can bind to. The first two reuse
' BoundTextEditor's property identifiers through AddOwner, so both controls share one registration
' and its Nothing default. LabelVisibility is registered separately for this type, with Visible as
' its default. Each CLR property only forwards to GetValue or SetValue.
Namespace Adaptive.Editor
    ''' <summary>
    ''' Interaction Logic for BoundReadonlyTextEditor.xaml
    ''' </summary>
    Public Class BoundReadonlyTextEditor
        Inherits System.Windows.Controls.UserControl
        Implements IBoundEditor

        ''' <summary>
        ''' AddOwner returns the same DependencyProperty object as
        ''' BoundTextEditor.DataElementNameProperty. Reading that field here also forces
        ''' BoundTextEditor's shared fields to initialize first.
        ''' </summary>
        Public Shared ReadOnly DataElementNameProperty As System.Windows.DependencyProperty = BoundTextEditor.DataElementNameProperty.AddOwner(GetType(BoundReadonlyTextEditor))
        Public Shared ReadOnly DataValueProperty As System.Windows.DependencyProperty = BoundTextEditor.DataValueProperty.AddOwner(GetType(BoundReadonlyTextEditor))
        Public Shared ReadOnly LabelVisibilityProperty As System.Windows.DependencyProperty = System.Windows.DependencyProperty.Register("LabelVisibility", GetType(System.Windows.Visibility), GetType(BoundReadonlyTextEditor), New System.Windows.PropertyMetadata(System.Windows.Visibility.Visible))

        Public Sub New()
            Me.InitializeComponent()
        End Sub
        Public Property DataElementName As Object Implements IBoundEditor.DataElementName
            Get
                Return MyBase.GetValue(BoundReadonlyTextEditor.DataElementNameProperty)
            End Get
            Set(value As Object)
                MyBase.SetValue(BoundReadonlyTextEditor.DataElementNameProperty, value)
            End Set
        End Property
        Public Property DataValue As Object Implements IBoundEditor.DataValue
            Get
                Return MyBase.GetValue(BoundReadonlyTextEditor.DataValueProperty)
            End Get
            Set(value As Object)
                MyBase.SetValue(BoundReadonlyTextEditor.DataValueProperty, value)
            End Set
        End Property
        ''' <summary>
        ''' DirectCast is enough here because the registration fixes the stored type to Visibility,
        ''' so GetValue never returns another type.
        ''' </summary>
        Public Property LabelVisibility As System.Windows.Visibility Implements IBoundEditor.LabelVisibility
            Get
                Return DirectCast(MyBase.GetValue(BoundReadonlyTextEditor.LabelVisibilityProperty), System.Windows.Visibility)
            End Get
            Set(value As System.Windows.Visibility)
                MyBase.SetValue(BoundReadonlyTextEditor.LabelVisibilityProperty, value)
            End Set
        End Property
    End Class
End Namespace
