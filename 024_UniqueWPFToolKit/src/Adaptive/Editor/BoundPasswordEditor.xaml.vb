' Hosts the editor that BoundEditor creates for PasswordField values. It exposes the IBoundEditor
' properties, which BoundEditor fills in once right after creating it.
Imports System.Windows
Imports System.Windows.Controls

Namespace Adaptive.Editor
    Partial Public Class BoundPasswordEditor
        Implements IBoundEditor

        ''' <summary>
        ''' Unlike the checkbox and dropdown editors, this one registers its own DataElementName
        ''' instead of adding itself as owner of BoundTextEditor's. Its default is Nothing and it
        ''' has no change callback, so assigning it only stores the value.
        ''' </summary>
        Public Shared Shadows ReadOnly DataElementNameProperty As DependencyProperty = DependencyProperty.Register("DataElementName", GetType(Object), GetType(BoundPasswordEditor), New PropertyMetadata(Nothing))
        ''' <summary>
        ''' DataValue gets its own registration with a Nothing default. It has no callback either,
        ''' so nothing here reacts when the host assigns the field object.
        ''' </summary>
        Public Shared Shadows ReadOnly DataValueProperty As DependencyProperty = DependencyProperty.Register("DataValue", GetType(Object), GetType(BoundPasswordEditor), New PropertyMetadata(Nothing))
        ''' <summary>
        ''' LabelVisibility defaults to Visible until the host copies its own setting across.
        ''' </summary>
        Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(Visibility), GetType(BoundPasswordEditor), New PropertyMetadata(Visibility.Visible))

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Shadows Property DataElementName As Object Implements IBoundEditor.DataElementName
            Get
                Return GetValue(DataElementNameProperty)
            End Get
            Set(value As Object)
                SetValue(DataElementNameProperty, value)
            End Set
        End Property

        Public Shadows Property DataValue As Object Implements IBoundEditor.DataValue
            Get
                Return GetValue(DataValueProperty)
            End Get
            Set(value As Object)
                SetValue(DataValueProperty, value)
            End Set
        End Property

        Public Property LabelVisibility As Visibility Implements IBoundEditor.LabelVisibility
            Get
                Return GetValue(LabelVisibilityProperty)
            End Get
            Set(value As Visibility)
                SetValue(LabelVisibilityProperty, value)
            End Set
        End Property

    End Class
End Namespace
